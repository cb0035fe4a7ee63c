Imports InTheHand.PocketOutlook
Imports System.IO

Partial Public Class Form1

    ''' <summary>
    ''' Contact-typed field alongside an item collection; nothing in this form reads or assigns
    ''' either one.
    ''' </summary>
    Public item As Contact
    Public items As OutlookItemCollection

    Public Shared Sub Main()
        Application.Run(New Form1)
    End Sub

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' suchstr holds the active search token and findstr the last text typed, which pre-fills the
    ''' next prompt. mIndex is the open folder (1 calendar, 2 contacts, 3 tasks) and decides which
    ''' Outlook item type every action uses. tIndex is set to 1 when a folder opens and to 2 after a
    ''' search.
    ''' </summary>
    Public suchstr, findstr As String, mIndex, tIndex As Object


    ''' <summary>
    ''' Runs once at startup. It sets the shared program globals, lays out the controls, applies the
    ''' language, builds the context menu and shows the form before msgShare runs, so the window is
    ''' already painted when that call happens.
    ''' </summary>
    Private Sub Form1_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        On Error Resume Next
        Share = True
        app = "Outlook Cleaner.NET"
        ver = "5.8"
        exe = "OutlookCleaner.exe"
        ' Pfad must be set before initSprache, which looks for pl.dat under it.
        Pfad = apath()
        Dim fnt As New Font("Tahoma", 8, FontStyle.Regular)
        ListView1.Font = fnt
        ListView2.Font = fnt
        ' Both lists sit in the same spot 20 pixels below the top and fill the rest of the form.
        ' Only one is meant to be visible at a time, and other handlers pick their target by
        ' checking Visible.
        ListView1.Left = 0
        ListView1.Top = 20
        ListView2.Left = 0
        ListView2.Top = ListView1.Top
        ListView1.Height = Me.Height - ListView1.Top
        ListView2.Height = ListView1.Height
        ListView1.Width = Me.Width
        ListView2.Width = Me.Width
        ' Centers the start panel. Form1_Resize repeats these same layout rules, so any change
        ' here has to be made there as well.
        Panel1.Left = (Me.Width - Panel1.Width) / 2
        Panel1.Top = (Me.Height - Panel1.Height) / 2
        ' Right-aligns the progress bar with a 3-pixel margin.
        ProgressBar1.Left = Me.Width - ProgressBar1.Width - 3
        initSprache()
        AddContextmenu()
        Me.Show()
        Me.Refresh()
        ToolBar1.ImageList = ImageList2
        ToolBarButton1.ImageIndex = 0
        ToolBarButton2.ImageIndex = 1
        ' Runs after Show and Refresh so the form is already on screen.
        msgShare()
    End Sub

    ''' <summary>
    ''' Loads the language setting through readSprache. When Sprache is 0 the designer texts stay as
    ''' they are; any other value overwrites the visible labels, buttons, menus and column headers
    ''' with English text.
    ''' </summary>
    Sub initSprache()
        On Error Resume Next
        readSprache()
        ' MenuItem17 and MenuItem18 are disabled only when Share is true and pl.dat exists in the
        ' program folder. This check runs before the language early exit, so it applies in every
        ' language.
        If Share = True And File.Exists(Pfad & _
        "pl.dat") = True Then
            MenuItem17.Enabled = False
            MenuItem18.Enabled = False
        End If
        If Sprache = 0 Then Exit Sub
        Label2.Text = "Calendar"
        Label3.Text = "Contacts"
        Label4.Text = "Tasks"
        Button1.Text = "Open"
        Button2.Text = "Open"
        Button3.Text = "Open"
        Button4.Text = "Exclude"
        MenuItem1.Text = "File"
        MenuItem9.Text = "Calendar"
        MenuItem10.Text = "Contacts"
        MenuItem11.Text = "Tasks"
        MenuItem4.Text = "Exit"
        MenuItem7.Text = "Exit Windows"
        MenuItem8.Text = "Action"
        MenuItem21.Text = "Refresh"
        MenuItem14.Text = "Search..."
        MenuItem5.Text = "Double"
        MenuItem6.Text = "Expired"
        MenuItem3.Text = "Delete"
        MenuItem22.Text = "Option"
        MenuItem23.Text = "Alarm on"
        MenuItem24.Text = "Alarm off"
        MenuItem25.Text = "Send per IR..."
        MenuItem26.Text = "Receive per IR..."
        MenuItem19.Text = "Select all"
        MenuItem29.Text = "DeSelect all"
        MenuItem28.Text = "Categories && Dates..."
        MenuItem15.Text = "Help"
        ListView1.Columns(0).Text = "Entry"
        ListView2.Columns(0).Text = "Entry"
        Label6.Text = "Category:"
        Button7.Text = "Refresh"
        Label8.Text = "End:"

    End Sub

    ''' <summary>
    ''' Fills ListView1 with calendar appointments sorted by start. It filters by the category in
    ''' cat and by the optional date range in TextBox1 and TextBox2, then updates the progress bar
    ''' and the count label. Each row uses this layout: Text = start date and subject, sub-item 1 =
    ''' Oid, 2 = end date, 3 = recurrence type, 4 = categories.
    ''' </summary>
    Sub readKalender()
        On Error Resume Next
        MenuItem14.Enabled = True
        MenuItem5.Enabled = True
        MenuItem6.Enabled = True
        MenuItem3.Enabled = True
        MenuItem22.Enabled = True
        MenuItem28.Enabled = True
        MenuItem19.Enabled = True
        Label1.Visible = True
        ListView1.Visible = False
        Panel1.Visible = False
        ProgressBar1.Visible = True
        Me.Refresh()
        ' Must be set before menucheck and labelcheck, and before any later delete, open or
        ' search, because all of them branch on mIndex.
        mIndex = 1
        Label1.Text = MenuItem9.Text
        menucheck()
        MenuItem9.Checked = True
        ListView1.Items.Clear()
        ListView2.Visible = False
        ListView1.Focus()
        Me.Refresh()
        Dim kal As New OutlookApplication
        Dim itms As OutlookItemCollection
        itms = kal.Calendar.Items
        Dim val, st, en As Object, itm As Appointment, sub1 As Object, ende, start As String
        ' DateSerial rebuilds the typed text as a date. With On Error Resume Next, unparseable
        ' text does not stop the read.
        start = DateSerial(Year(TextBox1.Text), Month(TextBox1.Text), _
                    Day(TextBox1.Text))
        ende = DateSerial(Year(TextBox2.Text), Month(TextBox2.Text),
                            Day(TextBox2.Text))
        ' The date filter is dropped only when both boxes are empty; clearing just one of them
        ' does not drop it.
        If TextBox1.Text = "" And TextBox2.Text = "" Then
            start = ""
            ende = ""
        End If
        ' Sorting by start places same-day entries close together, which the duplicate scan in
        ' suchen depends on.
        itms.Sort("[Start]", False)
        Dim item As ListViewItem
        Dim pat As Object
        ' Four cases. No category and no dates reads everything. No category with dates restricts
        ' by start. A category with dates restricts by both. A category alone restricts by
        ' Categories only.
        If cat = "" Or cat = "*.*" Then
            If start <> "" And ende <> "" Then
                itms = itms.Restrict("[Start] >= """ & start & """ AND [Start] <= " & _
                """" & ende & """")
            End If
        Else
            If start <> "" And ende <> "" Then
                itms = itms.Restrict("[Start] >= """ & start & """ AND [Start] <= " & _
                """" & ende & """ AND [Categories] = " & """" & cat & """")
            Else
                itms = itms.Restrict("[Categories] = """ & cat & """")
            End If
        End If
        Dim mCount As Object
        mCount = 0
        Dim i As Object
        ' On Error Resume Next keeps the loop going when a property read fails on an item.
        For Each itm In itms
            sub1 = itm.Subject
            st = FormatDateTime(itm.Start, DateFormat.ShortDate)
            en = FormatDateTime(itm.End, DateFormat.ShortDate)
            item = New ListViewItem
            ListView1.Items.Add(item)
            item.ImageIndex = 0
            item.Text = st & " " & sub1
            ' Sub-item 1 holds the Oid. Every delete, open, alarm and infrared action later turns
            ' it back into an item with GetItemFromOid, so this column position must not change.
            item.SubItems.Add(itm.Oid)
            item.SubItems.Add(en)
            pat = "-1"
            ' pat is set to "-1" first so that, under On Error Resume Next, it keeps that value if
            ' reading the recurrence pattern fails.
            pat = itm.RecurrencePattern.RecurrenceType.ToString
            item.SubItems.Add(pat)
            item.SubItems.Add(itm.Categories)
            ' When a specific category filter is active, every listed row is pre-checked so that
            ' bulk actions apply directly to that category.
            If cat <> "" And cat <> "*.*" Then
                item.Checked = True
            End If
            mCount += 1
            ' Progress is a percentage of the filtered count. For example, the 3rd of 8 items
            ' gives 300/8 = 37.5, and CInt rounds that to 38.
            val = CInt((mCount * 100) / itms.Count)
            i = val Mod 1
            If i = 0 Then
                ProgressBar1.Value = CInt(val)
            End If
        Next
        labelcheck(itms.Count)
        itm.Dispose()
        itms.Dispose()
        kal.Dispose()
        ListView1.Visible = True
    End Sub


    ''' <summary>
    ''' Same flow as readKalender but for contacts, sorted by FileAs with no date filter. Columns 2
    ''' and 3 are left empty so the column layout matches the other views. MenuItem22 stays disabled
    ''' because alarms do not apply to contacts.
    ''' </summary>
    Sub readKontakte()
        On Error Resume Next
        MenuItem14.Enabled = True
        MenuItem5.Enabled = True
        MenuItem3.Enabled = True
        MenuItem28.Enabled = True
        MenuItem22.Enabled = False
        MenuItem19.Enabled = True
        Label1.Visible = True
        Panel1.Visible = False
        ProgressBar1.Visible = True
        Me.Refresh()
        mIndex = 2
        Label1.Text = MenuItem10.Text
        menucheck()
        MenuItem10.Checked = True
        ListView1.Items.Clear()
        ListView2.Visible = False
        ListView1.Visible = True
        ListView1.Focus()
        Me.Refresh()
        Dim kal As New OutlookApplication
        Dim itms As OutlookItemCollection
        itms = kal.Contacts.Items
        itms.Sort("[FileAs]", False)
        ' An empty cat or "*.*" means no category filter.
        If cat = "" Or cat = "*.*" Then

        Else
            itms = itms.Restrict("[Categories] = """ & cat & """")
        End If
        Dim val, i As Object, itm As Contact
        Dim sub1 As Object
        Dim mCount As Object
        mCount = 0
        Dim item As ListViewItem
        For Each itm In itms
            sub1 = itm.FileAs
            item = New ListViewItem
            ListView1.Items.Add(item)
            item.ImageIndex = 1
            item.Text = sub1
            item.SubItems.Add(itm.Oid)
            item.SubItems.Add("")
            item.SubItems.Add("")
            item.SubItems.Add(itm.Categories)
            mCount += 1
            val = CInt((mCount * 100) / itms.Count)
            i = val Mod 1
            If i = 0 Then
                ProgressBar1.Value = CInt(val)
            End If
        Next
        labelcheck(itms.Count)
        itms.Dispose()
        kal.Dispose()


    End Sub

    ''' <summary>
    ''' Lists tasks sorted by subject, optionally filtered by category. Sub-item 2 holds the due
    ''' date, which the expired scan in suchen compares against today.
    ''' </summary>
    Sub readAufgaben()
        On Error Resume Next
        Panel1.Visible = False
        ProgressBar1.Visible = True
        MenuItem14.Enabled = True
        MenuItem5.Enabled = True
        MenuItem6.Enabled = True
        MenuItem3.Enabled = True
        MenuItem22.Enabled = True
        MenuItem28.Enabled = True
        MenuItem19.Enabled = True
        Label1.Visible = True
        Me.Refresh()
        mIndex = 3
        Label1.Text = MenuItem11.Text
        menucheck()
        MenuItem11.Checked = True
        ListView1.Items.Clear()
        ListView2.Visible = False
        ListView1.Visible = True
        ListView1.Focus()
        Me.Refresh()
        Dim kal As New OutlookApplication
        Dim itms As OutlookItemCollection
        itms = kal.Tasks.Items
        itms.Sort("[Subject]", False)
        If cat = "" Or cat = "*.*" Then

        Else
            itms = itms.Restrict("[Categories] = """ & cat & """")
        End If
        Dim val, i As Object
        Dim mCount As Object
        mCount = 0
        Dim itm As Task, item As ListViewItem
        Dim Start, Subj, Ende As Object
        For Each itm In itms
            Subj = itm.Subject
            Start = FormatDateTime(itm.StartDate, DateFormat.ShortDate)
            Ende = FormatDateTime(itm.DueDate, DateFormat.ShortDate)
            ' A task whose start date formats as the minimum date (no start set) gets blank start
            ' and due text, so only tasks with a start date show dates.
            If DateDiff(DateInterval.Day, CDate(Start), CDate("01/01/0001")) = 0 _
            Then
                Start = ""
                Ende = ""
            End If
            item = New ListViewItem
            ListView1.Items.Add(item)
            item.ImageIndex = 2
            item.Text = Start & " " & Subj
            item.SubItems.Add(itm.Oid.ToString)
            item.SubItems.Add(Ende)
            item.SubItems.Add("")
            item.SubItems.Add(itm.Categories)
            mCount += 1
            val = CInt((mCount * 100) / itms.Count)
            i = val Mod 1
            If i = 0 Then
                ProgressBar1.Value = CInt(val)
            End If
        Next
        labelcheck(itms.Count)
        itms.Dispose()
        kal.Dispose()
    End Sub

    ''' <summary>
    ''' Marks rows in ListView1 according to suchstr. "*" does nothing, "#" marks adjacent
    ''' duplicates, "~" marks past-due entries, and any other text marks rows whose text contains
    ''' it. Afterwards the label shows "Name [matches/total]". Power is false while the scan runs.
    ''' </summary>
    Sub suchen()
        On Error Resume Next
        Power = False
        suchstr = LCase(suchstr)
        mouse(11)
        Dim i As Integer
        Dim x, val, rest As Object
        Dim sub1, sub2 As Object
        Dim Ende, dif, pat As Object
        ' Every earlier check is cleared first, so the check marks and the count x reflect only
        ' this search.
        For i = 0 To ListView1.Items.Count - 1
            ListView1.Items(i).Checked = False
        Next
        x = 0
        Select Case suchstr
            Case "*"
                mouse(0)
                Exit Sub
            Case "#"
                ' The loop stops one row before the end because each row is compared with the next
                ' one. Case is ignored, because both texts are lower-cased.
                For i = 0 To ListView1.Items.Count - 2
                    sub1 = ""
                    sub2 = ""
                    sub1 = LCase(ListView1.Items.Item(i).Text)
                    sub2 = LCase(ListView1.Items.Item(i + 1).Text)
                    ' Only the later row of an equal pair is checked, so the first occurrence
                    ' survives a following delete. For example, rows "a", "A", "b" check row 1
                    ' only, and x becomes 1.
                    If sub1 = sub2 Then
                        x = x + 1
                        ListView1.Items.Item(i + 1).Checked = True
                    End If
                    val = CInt((i * 100) / (ListView1.Items.Count - 2))
                    rest = val Mod 1
                    If rest = 0 Then
                        ProgressBar1.Value = CInt(val)
                    End If
                Next
            ' Contacts have no end date, so this scan returns at once in that view.
            Case "~"
                If mIndex = 2 Then Exit Sub
                For i = 0 To ListView1.Items.Count - 1
                    Ende = ListView1.Items.Item(i).SubItems.Item(2).Text
                    If mIndex = 1 Then pat = CInt(ListView1.Items.Item(i).SubItems.Item(3).Text)
                    If mIndex = 3 Then pat = -1
                    dif = 0
                    ' DateDiff counts the days from the end date to now. An end date three days
                    ' ago gives 3, and today's date gives 0, so that row is not marked.
                    dif = DateDiff(DateInterval.Day, CDate(Ende), Now)
                    ' An appointment is marked only when its recurrence column converts to -1.
                    ' Tasks always use -1, so for tasks the date alone decides.
                    If dif > 0 And pat = -1 Then
                        x = x + 1
                        ListView1.Items.Item(i).Checked = True
                    End If
                    val = CInt((i * 100) / (ListView1.Items.Count - 1))
                    rest = val Mod 1
                    If rest = 0 Then
                        ProgressBar1.Value = CInt(val)
                    End If
                Next
            Case Else
                For i = 0 To ListView1.Items.Count - 1
                    Dim l As Object
                    l = LCase(ListView1.Items.Item(i).Text)
                    Dim f As Object
                    ' Both sides are lower-case, so the binary compare acts as a case-insensitive
                    ' substring test. InStr returns 0 when there is no match.
                    f = InStr(1, l, suchstr, CompareMethod.Binary)
                    If f > 0 Then
                        x = x + 1
                        ListView1.Items.Item(i).Checked = True
                    End If
                Next
                val = CInt((i * 100) / ListView1.Items.Count - 1)
                rest = val Mod 1
                If rest = 0 Then
                    ProgressBar1.Value = CInt(val)
                End If
        End Select
        If mIndex = 1 Then
            Label1.Text = MenuItem9.Text & " [" & x & "/" & _
            ListView1.Items.Count & "]"
        End If
        If mIndex = 2 Then
            Label1.Text = MenuItem10.Text & " [" & x & "/" & _
            ListView1.Items.Count & "]"
        End If
        If mIndex = 3 Then
            Label1.Text = MenuItem11.Text & " [" & x & "/" & _
            ListView1.Items.Count & "]"
        End If
        ' Power becomes true again only when the scan finishes, which lets Button4 act.
        Power = True
        tIndex = 2
        MenuItem3.Enabled = True
        mouse(0)
    End Sub


    Private Sub MenuItem10_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem10.Click
        cat = ""
        readKontakte()
    End Sub


    ''' <summary>
    ''' Asks for a search text, pre-filled with the previous one, and runs suchen on it. An empty
    ''' answer or a cancel, which also returns an empty string, stops before any search.
    ''' </summary>
    Private Sub MenuItem14_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem14.Click
        Button4.Visible = False
        Me.Refresh()
        InputPanel1.Enabled = True
        Dim sr As Object
        If Sprache = 0 Then
            sr = InputBox("Geben Sie ein Suchbegriff ein.", "Suchen...", findstr)
        End If
        If Sprache = 1 Then
            sr = InputBox("Please enter a search string.", "Search...", findstr)
        End If
        If sr = "" Then Exit Sub
        InputPanel1.Enabled = False
        Me.Refresh()
        suchstr = sr
        findstr = sr
        Call suchen()
    End Sub


    Private Sub MenuItem9_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem9.Click
        cat = ""
        readKalender()
    End Sub


    ''' <summary>
    ''' Duplicate scan. It clears any category filter and reloads the current folder first, then
    ''' runs suchen with "#".
    ''' </summary>
    Private Sub MenuItem5_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem5.Click
        Button4.Visible = False
        Me.Refresh()
        If cat <> "" Or cat <> "*.*" Then
            cat = ""
            aktualisieren()
        End If
        suchstr = "#"
        Me.Refresh()
        suchen()

    End Sub

    Private Sub MenuItem11_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem11.Click
        cat = ""
        readAufgaben()
    End Sub

    ''' <summary>
    ''' Clears the check mark on all three folder menu items, so that the caller can check only its
    ''' own. It also re-enables search, duplicates and delete.
    ''' </summary>
    Sub menucheck()
        MenuItem9.Checked = False
        MenuItem10.Checked = False
        MenuItem11.Checked = False
        tIndex = 1
        Button4.Visible = False
        MenuItem14.Enabled = True
        MenuItem5.Enabled = True
        MenuItem3.Enabled = True
    End Sub

    ''' <summary>
    ''' Writes the folder name and item count to Label1, for example "Contacts [42]". The folder is
    ''' chosen by mIndex.
    ''' </summary>
    Sub labelcheck(ByVal count)
        If mIndex = 1 Then
            Label1.Text = MenuItem9.Text & " [" & count & "]"
        End If
        If mIndex = 2 Then
            Label1.Text = MenuItem10.Text & " [" & count & "]"
        End If
        If mIndex = 3 Then
            Label1.Text = MenuItem11.Text & " [" & count & "]"
        End If
    End Sub

    Private Sub MenuItem6_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem6.Click
        Button4.Visible = False
        Me.Refresh()
        suchstr = "~"
        Me.Refresh()
        suchen()
    End Sub

    ''' <summary>
    ''' Deletes every checked entry in the current view after a confirmation. Nothing is deleted
    ''' while Share is true. After deleting, the folder is re-read so the list matches the store.
    ''' </summary>
    Private Sub MenuItem3_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem3.Click
        If Share = True Then
            msgShare()
            Exit Sub
        End If
        mouse(11)
        Dim li As ListView, i, id, x, msg As Object
        Dim kal As New OutlookApplication
        Dim atm As Appointment
        If ListView1.Visible = True Then li = ListView1
        If ListView2.Visible = True Then li = ListView2
        ' The count that appears in the confirmation text always comes from ListView1, whichever
        ' list is visible.
        For i = 0 To ListView1.Items.Count - 1
            If ListView1.Items.Item(i).Checked = True Then x = x + 1
        Next
        If x = 0 Then
            kal.Dispose()
            mouse(0)
            Exit Sub
        End If
        ' Style 36 gives a two-button question. Answering No disposes the Outlook session and
        ' leaves without deleting anything.
        If mIndex = 1 Then
            If Sprache = 0 Then msg = MsgBox("Wollen Sie alle markierten " & x & _
            " Kalendereinträge in der aktuellen Ansicht löschen?", 36, "Löschen...")
            If Sprache = 1 Then msg = MsgBox("Would you like delete all checked " & x & _
            " Appointments in the view?", 36, "Delete...")
            If msg = MsgBoxResult.No Then
                kal.Dispose()
                mouse(0)
                Exit Sub
            End If
            ' Walks from the last row to the first. Each checked row's Oid in sub-item 1 fetches
            ' the stored appointment, which is then deleted.
            For i = li.Items.Count - 1 To 0 Step -1
                If li.Items.Item(i).Checked = True Then
                    id = li.Items.Item(i).SubItems.Item(1).Text
                    atm = kal.GetItemFromOid(CInt(id), ItemType.Appointment)
                    atm.Delete()
                End If
            Next
            readKalender()
        End If
        If mIndex = 2 Then
            If Sprache = 0 Then msg = MsgBox("Wollen Sie alle markierten " & x & _
            " Kontakteinträge in der aktuellen Ansicht löschen?", 36, "Löschen...")
            If Sprache = 1 Then msg = MsgBox("Would you like delete all checked " & x & _
            " contacts in this view?", 36, "Delete...")
            If msg = MsgBoxResult.No Then
                kal.Dispose()
                mouse(0)
                Exit Sub
            End If
            Dim ctm As Contact
            For i = li.Items.Count - 1 To 0 Step -1
                If li.Items.Item(i).Checked = True Then
                    id = li.Items.Item(i).SubItems.Item(1).Text
                    ctm = kal.GetItemFromOid(CInt(id), ItemType.Contact)
                    ctm.Delete()
                End If
            Next
            readKontakte()
        End If
        If mIndex = 3 Then
            If Sprache = 0 Then msg = MsgBox("Wollen Sie alle markierten " & x & _
            " Aufgaben in der aktuellen Ansicht löschen?", 36, "Löschen...")
            If Sprache = 1 Then msg = MsgBox("Would you like delete all checked " & x & _
            " Tasks in this view?", 36, "Delete...")
            If msg = MsgBoxResult.No Then
                kal.Dispose()
                mouse(0)
                Exit Sub
            End If
            Dim ttm As Task
            For i = li.Items.Count - 1 To 0 Step -1
                If li.Items.Item(i).Checked = True Then
                    id = li.Items.Item(i).SubItems.Item(1).Text
                    ttm = kal.GetItemFromOid(CInt(id), ItemType.Task)
                    ttm.Delete()
                End If
            Next
            readAufgaben()
        End If
        kal.Dispose()
        mouse(0)

    End Sub

    Private Sub MenuItem7_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        ListView2.Visible = False
        ListView1.Visible = True
        menucheck()
    End Sub


    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        cat = ""
        TextBox1.Text = ""
        TextBox2.Text = ""
        readKalender()
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        cat = ""
        readKontakte()
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        cat = ""
        readAufgaben()
    End Sub


    Private Sub MenuItem8_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem8.Click

    End Sub


    Private Sub MenuItem16_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem16.Click
        Programminfo2()
    End Sub

    Private Sub MenuItem17_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem17.Click
        mailTorvirel()
    End Sub


    Private Sub MenuItem18_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem18.Click
        wwwTorvirel()
    End Sub


    Private Sub MenuItem4_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem4.Click
        poLogOut()
        Me.Close()
    End Sub

    ''' <summary>
    ''' Removes the selected row from ListView2. Power works as a guard: nothing happens while a
    ''' search is running, and it is cleared during the removal.
    ''' </summary>
    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        On Error Resume Next
        If Power = False Then Exit Sub
        Power = False
        Dim l As Object
        l = ListView2.SelectedIndices(0)
        ListView2.Items.Remove(ListView2.Items.Item(l))
        Power = True
    End Sub


    Private Sub MenuItem19_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        ListView2.Visible = False
        ListView1.Visible = True
        Button4.Visible = False
    End Sub

    ''' <summary>
    ''' Builds one context menu with New, Open and Delete entries in the current language. The same
    ''' menu is attached to both lists, so each handler works out for itself which list is visible.
    ''' </summary>
    Public Sub AddContextmenu()
        Dim cMenu As ContextMenu, cItem1, cItem2, cItem3 As MenuItem
        cMenu = New ContextMenu
        ListView1.ContextMenu = cMenu
        ListView2.ContextMenu = cMenu
        cItem1 = New MenuItem
        cItem2 = New MenuItem
        cItem3 = New MenuItem
        If Sprache = 0 Then
            cItem1.Text = "Neu"
            cItem2.Text = "Öffnen"
            cItem3.Text = "Löschen"
        Else
            cItem1.Text = "New"
            cItem2.Text = "Open"
            cItem3.Text = "Delete"
        End If
        cMenu.MenuItems.Add(cItem1)
        cMenu.MenuItems.Add(cItem2)
        cMenu.MenuItems.Add(cItem3)
        AddHandler cItem1.Click, AddressOf cmenuItem1_Click
        AddHandler cItem2.Click, AddressOf cmenuItem2_Click
        AddHandler cItem3.Click, AddressOf cmenuItem3_Click
    End Sub

    ''' <summary>
    ''' Creates a new entry of the current folder type through setNeu and then reloads the view.
    ''' </summary>
    Private Sub cmenuItem1_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        setNeu(mIndex)
        aktualisieren()
    End Sub

    ''' <summary>
    ''' Opens the first selected row's item in its Outlook form. If both lists are visible,
    ''' ListView2 wins. With no selection nothing happens.
    ''' </summary>
    Private Sub cmenuItem2_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim li As ListView, i, id As Object
        If ListView1.Visible = True Then li = ListView1
        If ListView2.Visible = True Then li = ListView2
        If li.SelectedIndices.Count = 0 Then Exit Sub
        i = li.SelectedIndices(0)
        id = li.Items.Item(i).SubItems.Item(1).Text
        Dim kal As New OutlookApplication

        Select Case mIndex
            Case 1
                Dim atm As Appointment
                atm = kal.GetItemFromOid(CInt(id), ItemType.Appointment)
                atm.Display()
                atm.Dispose()
                kal.Dispose()
            Case 2
                Dim ctm As Contact
                ctm = kal.GetItemFromOid(CInt(id), ItemType.Contact)
                ctm.Display()
                ctm.Dispose()
                kal.Dispose()
            Case 3
                Dim ttm As Task
                ttm = kal.GetItemFromOid(CInt(id), ItemType.Task)
                ttm.Display()
                ttm.Dispose()
                kal.Dispose()
        End Select
    End Sub

    ''' <summary>
    ''' Deletes the single selected entry after a Yes/No prompt that names it, then reloads the
    ''' view. This path does not check Share, unlike the bulk delete.
    ''' </summary>
    Private Sub cmenuItem3_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim li As ListView, i, id, nm, msg As Object
        If ListView1.Visible = True Then li = ListView1
        If ListView2.Visible = True Then li = ListView2
        If li.SelectedIndices.Count = 0 Then Exit Sub
        i = li.SelectedIndices(0)
        id = li.Items.Item(i).SubItems.Item(1).Text
        nm = li.Items.Item(i).Text
        If Sprache = 0 Then msg = MsgBox("Wollen Sie diesen Eintrag löschen? " & nm, 36, "Löschen...")
        If Sprache = 1 Then msg = MsgBox("Would you like delete the entry: " & nm & "?", 36, "Delete...")
        If msg = MsgBoxResult.No Then Exit Sub
        Dim kal As New OutlookApplication
        Select Case mIndex
            Case 1
                Dim atm As Appointment
                atm = kal.GetItemFromOid(CInt(id), ItemType.Appointment)
                atm.Delete()
            Case 2
                Dim ctm As Contact
                ctm = kal.GetItemFromOid(CInt(id), ItemType.Contact)
                ctm.Delete()
            Case 3
                Dim ttm As Task
                ttm = kal.GetItemFromOid(CInt(id), ItemType.Task)
                ttm.Delete()
        End Select
        kal.Dispose()
        aktualisieren()
    End Sub


    ''' <summary>
    ''' Re-reads whichever folder mIndex names and keeps the current cat filter. When mIndex has not
    ''' been set yet, nothing is read.
    ''' </summary>
    Private Sub aktualisieren()
        If mIndex = 1 Then readKalender()
        If mIndex = 2 Then readKontakte()
        If mIndex = 3 Then readAufgaben()
    End Sub

    Private Sub MenuItem21_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem21.Click
        aktualisieren()
    End Sub

    Private Sub MenuItem1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem1.Click

    End Sub

    Private Sub MenuItem7_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem7.Click
        BeendenXP()
    End Sub

    ''' <summary>
    ''' Turns reminders on or off for the checked appointments or tasks in the visible list. Each
    ''' item is saved on its own. Contacts are skipped.
    ''' </summary>
    Sub alarm(ByVal ein As Boolean)
        On Error Resume Next
        Me.Refresh()
        Dim kal As New OutlookApplication
        Dim li As ListView
        If ListView1.Visible = True Then li = ListView1
        If ListView2.Visible = True Then li = ListView2
        Dim i, id As Object, atm As Appointment, ttm As Task
        If mIndex = 1 Then
            mouse(11)
            For i = li.Items.Count - 1 To 0 Step -1
                If li.Items.Item(i).Checked = True Then
                    id = li.Items.Item(i).SubItems.Item(1).Text
                    atm = kal.GetItemFromOid(CInt(id), ItemType.Appointment)
                    atm.ReminderSet = ein
                    atm.Save()
                End If
            Next
            atm.Dispose()
        End If
        ' Alarms do not apply to contacts, so this branch returns before any change.
        If mIndex = 2 Then Exit Sub
        If mIndex = 3 Then
            mouse(11)
            For i = li.Items.Count - 1 To 0 Step -1
                If li.Items.Item(i).Checked = True Then
                    id = li.Items.Item(i).SubItems.Item(1).Text
                    ttm = kal.GetItemFromOid(CInt(id), ItemType.Task)
                    ttm.ReminderSet = ein
                    ttm.Save()
                End If
            Next
            ttm.Dispose()
        End If
        kal.Dispose()
        mouse(0)
    End Sub

    Private Sub MenuItem23_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem23.Click
        alarm(True)
    End Sub

    Private Sub MenuItem24_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem24.Click
        alarm(False)
    End Sub

    Private Sub ListView1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListView1.SelectedIndexChanged

    End Sub

    ''' <summary>
    ''' Toolbar icon 0 hides the list, disables the list actions and shows the start panel again.
    ''' Icon 1 closes the form.
    ''' </summary>
    Private Sub ToolBar1_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles ToolBar1.ButtonClick

        If e.Button.ImageIndex = 0 Then
            ListView1.Visible = False
            MenuItem14.Enabled = False
            MenuItem5.Enabled = False
            MenuItem6.Enabled = False
            MenuItem3.Enabled = False
            MenuItem22.Enabled = False
            MenuItem28.Enabled = False
            MenuItem19.Enabled = False
            Panel1.Visible = True
            ProgressBar1.Visible = False
            Label1.Visible = False
            Me.Refresh()
        End If

        If e.Button.ImageIndex = 1 Then
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Runs on every close. It logs out of Pocket Outlook and then posts message 16 to the window
    ''' with class "PolApp Window", if one exists.
    ''' </summary>
    Private Sub Form1_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        On Error Resume Next
        poLogOut()
        Dim w As Object
        ' FindWindow returns 0 when no such window exists, and then nothing is posted.
        w = FindWindow("PolApp Window", "")
        If w <> 0 Then PostMessage(w, 16, 0, 0)
    End Sub

    ''' <summary>
    ''' Collects every checked row of the current folder into the infrared folder, then sends them
    ''' all in one SendToInfrared call.
    ''' </summary>
    Private Sub MenuItem25_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem25.Click
        On Error Resume Next
        Dim lvw As ListView
        If ListView1.Visible = True Then lvw = ListView1
        If ListView2.Visible = True Then lvw = ListView2
        Dim ol As New OutlookApplication, fl As Folder
        ' Items must be added to this folder before SendToInfrared, because only what is in the
        ' folder is sent.
        fl = ol.GetDefaultFolder(Folders.Infrared)
        Dim ttm As Task, ctm As Contact, atm As Appointment, id, i As Object
        Select Case mIndex
            Case 1
                For i = 0 To lvw.Items.Count - 1
                    If lvw.Items(i).Checked = True Then
                        id = lvw.Items(i).SubItems.Item(1).Text
                        atm = ol.GetItemFromOid(CInt(id), ItemType.Appointment)
                        fl.AddItemToInfraredFolder(ItemType.Appointment, atm)
                    End If
                Next
            Case 2
                For i = 0 To lvw.Items.Count - 1
                    If lvw.Items(i).Checked = True Then
                        id = lvw.Items(i).SubItems.Item(1).Text
                        ctm = ol.GetItemFromOid(CInt(id), ItemType.Contact)
                        fl.AddItemToInfraredFolder(ItemType.Contact, ctm)
                    End If
                Next
            Case 3
                For i = 0 To lvw.Items.Count - 1
                    If lvw.Items(i).Checked = True Then
                        id = lvw.Items(i).SubItems.Item(1).Text
                        ttm = ol.GetItemFromOid(CInt(id), ItemType.Task)
                        fl.AddItemToInfraredFolder(ItemType.Task, ttm)
                    End If
                Next
        End Select
        fl.SendToInfrared()
        atm.Dispose()
        ctm.Dispose()
        ttm.Dispose()
        ol.Dispose()
        fl.Dispose()
        ol = Nothing

    End Sub


    ''' <summary>
    ''' Centers and shows the category and date panel. It is taller for the calendar, which is the
    ''' only view that reads the date boxes. readcat then fills in the choices.
    ''' </summary>
    Private Sub MenuItem28_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem28.Click
        On Error Resume Next
        Panel2.Left = (Me.Width - Panel2.Width) / 2
        Panel2.Top = (Me.Height - Panel2.Height) / 2
        Panel2.Visible = True
        If mIndex = 1 Then
            Panel2.Height = 132
        Else
            Panel2.Height = 80
        End If
        readcat()
    End Sub

    ''' <summary>
    ''' Fills ComboBox1 with "*.*" plus each distinct Categories value from the current folder. It
    ''' also pre-sets the date boxes to the first and last day of the current month.
    ''' </summary>
    Sub readcat()
        On Error Resume Next
        ComboBox1.Items.Clear()
        ComboBox1.Items.Add("*.*")
        mouse(11)
        Dim itms As OutlookItemCollection
        Dim cat, catold, start, ende, lastday As Object, kal As New OutlookApplication
        Dim apt As Appointment, con As Contact, tsk As Task
        Select Case mIndex
            Case 1
                itms = kal.Calendar.Items

            Case 2
                itms = kal.Contacts.Items

            Case 3
                itms = kal.Tasks.Items

        End Select
        ' Only items that have categories are read, so the array holds no empty strings.
        itms = itms.Restrict("[Categories] <> """"")

        ' The array has Count+1 slots. Data goes into slots 1 to i, and slot 0 stays Nothing.
        Dim items(itms.Count) As Object, i As Object
        i = 0
        Select Case mIndex
            Case 1
                For Each apt In itms
                    cat = apt.Categories
                    i = i + 1
                    items(i) = cat
                    catold = cat
                Next
            Case 2
                For Each con In itms
                    cat = con.Categories
                    i = i + 1
                    items(i) = cat
                    catold = cat
                Next
            Case 3
                For Each tsk In itms
                    cat = tsk.Categories
                    i = i + 1
                    items(i) = cat
                    catold = cat
                Next
        End Select
        Dim q As Object
        ' After sorting, the single Nothing moves to slot 0, so the loop from 1 to i sees every
        ' value. Equal values end up next to each other.
        Array.Sort(items)
        catold = ""
        ' Adds a value only when it differs from the one before it. For example, "Work", "Home",
        ' "Work" sorts to Home, Work, Work, and the combo gets "*.*", "Home", "Work". Categories
        ' strings that differ, even in part, each count as separate entries.
        For q = 1 To i

            cat = items(q)
            If cat <> catold Then
                ComboBox1.Items.Add(cat)
                catold = cat
            End If
        Next
        If mIndex = 1 Then apt.Dispose()
        If mIndex = 2 Then con.Dispose()
        If mIndex = 3 Then tsk.Dispose()

        itms.Dispose()
        kal.Dispose()

        ComboBox1.Text = "*.*"
        mouse(0)
        ' The last day of the month is the day before the 1st of the next month; DateSerial rolls
        ' month 13 over into January. For a 30-day month the result is 30.
        lastday = Day(DateAdd(DateInterval.Day, -1, DateSerial(Year(Now), Month(Now) + 1, 1)))
        start = FormatDateTime(DateSerial(Year(Now), Month(Now), 1), DateFormat.ShortDate)
        ende = FormatDateTime(DateSerial(Year(Now), Month(Now), CInt(lastday)), DateFormat.ShortDate)
        TextBox1.Text = start
        TextBox2.Text = ende
        mouse(0)
    End Sub

    ''' <summary>
    ''' Fills the same combo and date boxes as readcat, but takes the category list straight from
    ''' the store's Categories collection instead of scanning items.
    ''' </summary>
    Sub readCat2()
        Dim kal As New OutlookApplication
        Dim start, ende, lastday As Object
        Dim cat As String
        ComboBox1.Items.Clear()
        ComboBox1.Items.Add("*.*")
        mouse(11)
        For Each cat In kal.Categories
            ComboBox1.Items.Add(cat)
        Next
        ComboBox1.Text = "*.*"
        mouse(0)
        lastday = Day(DateAdd(DateInterval.Day, -1, DateSerial(Year(Now), Month(Now) + 1, 1)))
        start = FormatDateTime(DateSerial(Year(Now), Month(Now), 1), DateFormat.ShortDate)
        ende = FormatDateTime(DateSerial(Year(Now), Month(Now), CInt(lastday)), DateFormat.ShortDate)
        TextBox1.Text = start
        TextBox2.Text = ende
        kal.Dispose()

    End Sub

    Private Sub Button7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button7.Click
        readcat()
    End Sub

    ''' <summary>
    ''' Applies the combo text as the category filter and reloads the view. "*.*" means no filter.
    ''' </summary>
    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
        cat = ComboBox1.Text
        Panel2.Visible = False
        Me.Refresh()
        aktualisieren()
    End Sub

    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        Panel2.Visible = False
    End Sub

    Private Sub TextBox1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox1.TextChanged

    End Sub

    ''' <summary>
    ''' When VersionOS returns 2005 or more, only a notice is shown. Otherwise the Pocket Outlook
    ''' infrared receive dialog opens.
    ''' </summary>
    Private Sub MenuItem26_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem26.Click
        If VersionOS() >= 2005 Then
            If Sprache = 0 Then MsgBox("Der Infrarotempfang-Dialog wird ab WM 5.0 nicht mehr unterstützt.", MsgBoxStyle.Information, "Infrarot")
            If Sprache = 1 Then MsgBox("The Infrared receive dialog don't support at WM 5.0", MsgBoxStyle.Information, "Infrared")
            Exit Sub
        Else
            Dim ol As New OutlookApplication
            ol.ReceiveFromInfrared()
            ol.Dispose()
        End If

    End Sub

    ''' <summary>
    ''' Repeats the layout rules from Form1_Load, so the lists fill the form and the panel stays
    ''' centered after a resize.
    ''' </summary>
    Private Sub Form1_Resize(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Resize
        ListView1.Height = Me.Height - ListView1.Top
        ListView2.Height = ListView1.Height
        ListView1.Width = Me.Width
        ListView2.Width = Me.Width
        Panel1.Left = (Me.Width - Panel1.Width) / 2
        Panel1.Top = (Me.Height - Panel1.Height) / 2
        ProgressBar1.Left = Me.Width - ProgressBar1.Width - 3
    End Sub

    ''' <summary>
    ''' Checks every row in ListView1, which lets bulk delete, alarms and infrared send act on the
    ''' whole list.
    ''' </summary>
    Private Sub MenuItem19_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem19.Click
        Dim i As Object
        For i = 0 To ListView1.Items.Count - 1
            ListView1.Items.Item(i).Checked = True
        Next i
    End Sub


    ''' <summary>
    ''' Empties both date boxes, so readKalender drops the date range on the next read.
    ''' </summary>
    Private Sub Button8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button8.Click
        TextBox1.Text = ""
        TextBox2.Text = ""
    End Sub

    ''' <summary>
    ''' Unchecks every row in ListView1.
    ''' </summary>
    Private Sub MenuItem29_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem29.Click
        Dim i As Object
        For i = 0 To ListView1.Items.Count - 1
            ListView1.Items.Item(i).Checked = False
        Next i
    End Sub
End Class
