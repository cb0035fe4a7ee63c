Module cerun402
    Public Share, Power As Boolean
    ' 0 German, 1 English
    Public Sprache As Integer
    Public app, ver, exe, Pfad As String

    ' Placeholders on the reserved example domain: the maker's addresses are not in the code.
    Const MailAdresse As String = "info@example.com"
    Const WebAdresse As String = "http://www.example.com"

    ' The Windows CE device's own system library; there is none off the device, and the calls fail.
    Declare Function FindWindow Lib "coredll.dll" (ByVal lpClassName As String, ByVal lpWindowName As String) As Integer
    Declare Function PostMessage Lib "coredll.dll" (ByVal hWnd As Integer, ByVal Msg As Integer, ByVal wParam As Integer, ByVal lParam As Integer) As Integer
    Declare Function ExitWindowsEx Lib "coredll.dll" (ByVal uFlags As Integer, ByVal dwReserved As Integer) As Integer
    Const EWX_POWEROFF As Integer = 8

    Function apath() As String
        Return Path.GetDirectoryName(GetType(cerun402).Assembly.Location) & Path.DirectorySeparatorChar
    End Function

    Sub readSprache()
        If CultureInfo.CurrentUICulture.TwoLetterISOLanguageName = "de" Then Sprache = 0 Else Sprache = 1
    End Sub

    Sub msgShare()
        If Sprache = 0 Then
            MsgBox("Dies ist die Shareware-Version. Das Löschen aller markierten Einträge ist nur in der registrierten Version möglich.", 64, app & " " & ver)
        Else
            MsgBox("This is the shareware version. Deleting all checked entries needs the registered version.", 64, app & " " & ver)
        End If
    End Sub

    ' 11 shows the wait cursor, 0 the default one.
    Sub mouse(ByVal n As Integer)
        If n = 11 Then System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        If n = 0 Then System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub

    Sub Programminfo2()
        MsgBox(app & " " & ver, MsgBoxStyle.Information, "Info")
    End Sub

    Sub mailTorvirel()
        On Error Resume Next
        Process.Start("mailto:" & MailAdresse)
    End Sub

    Sub wwwTorvirel()
        On Error Resume Next
        Process.Start(WebAdresse)
    End Sub

    Sub BeendenXP()
        On Error Resume Next
        ExitWindowsEx(EWX_POWEROFF, 0)
    End Sub

    ' The Windows Mobile version as a year: CE 3 is 2002, CE 4 is 2003, CE 5 and later 2005.
    Function VersionOS() As Integer
        Select Case Environment.OSVersion.Version.Major
            Case Is <= 3
                Return 2002
            Case 4
                Return 2003
            Case Else
                Return 2005
        End Select
    End Function

End Module
