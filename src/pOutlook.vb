' Creates a new Pocket Outlook item of a chosen kind, with a placeholder title and today's working
' hours, then saves it and opens it for editing. setNeu picks the item kind from its argument, and
' after showing the item it disposes both the item and the application object.
Imports InTheHand.PocketOutlook

Module pOutlook
    Public cat As String

    Sub setNeu(ByVal was As Object)
        Dim text As Object
        Dim start As Object
        Dim ende As Object
        Dim app As OutlookApplication

        ' A Sprache of 0 selects the German placeholder, and any other value selects the English
        ' one.
        If cerun402.Sprache = 0 Then text = "Neu..." Else text = "New..."
        ' Start and end are strings made of today's short date plus a fixed clock time, giving 8
        ' AM to 4 PM today.
        start = FormatDateTime(Now, DateFormat.ShortDate) & " 08:00:00 AM"
        ende = FormatDateTime(Now, DateFormat.ShortDate) & " 04:00:00 PM"
        app = New InTheHand.PocketOutlook.OutlookApplication

        ' A value of 1 makes an appointment, 2 a contact and 3 a task, and any other value adds no
        ' item.
        Select Case was
            Case 1
                Dim ap As InTheHand.PocketOutlook.Appointment

                ap = app.Calendar.Items.Add
                ap.Subject = text
                ap.Start = start
                ap.End = ende
                ap.Save()
                ap.Display()
                ap.Dispose()
                app.Dispose()

                ap = Nothing
                app = Nothing
            Case 2
                Dim kto As InTheHand.PocketOutlook.Contact

                kto = app.Contacts.Items.Add
                ' A contact has no dates, so the placeholder fills both the first name and the
                ' filing name.
                kto.FirstName = text
                kto.FileAs = text
                kto.Save()
                kto.Display()

                kto.Dispose()
                app.Dispose()
                kto = Nothing
                app = Nothing
            Case 3
                Dim ta As InTheHand.PocketOutlook.Task

                ta = app.Tasks.Items.Add
                ta.Subject = text
                ' For a task, the same two times become the start date and the due date.
                ta.StartDate = start
                ta.DueDate = ende
                ta.Save()
                ta.Display()

                ta.Dispose()
                app.Dispose()
                ta = Nothing
                app = Nothing
        End Select
    End Sub

    Sub poLogOut()
        On Error Resume Next
    End Sub

End Module
