<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

' Each test opens Form1 as the program starts it, on a store file of its own, and works its menus and
' buttons. Dialogs (the shareware notice, questions) are answered as they come, with answer, their titles
' kept in notices.
Public Class FormTests
    Implements IDisposable

    ''' <summary>
    ''' Each test gets its own temporary file, since xUnit builds a new instance of this class for
    ''' every test, and Dispose deletes the file.
    ''' </summary>
    Private ReadOnly store As String = Path.GetTempFileName()
    Private ReadOnly notices As New List(Of String)
    ''' <summary>
    ''' Fires every 100 ms while the form or a modal box runs, so CloseDialogs can close any dialog
    ''' that would otherwise block the test.
    ''' </summary>
    Private ReadOnly dialogs As New Timer With {.Interval = 100}
    ''' <summary>
    ''' Every closed dialog returns this value; OK suits the notices, and tests that must confirm or
    ''' refuse a question set Yes or No first.
    ''' </summary>
    Private answer As DialogResult = DialogResult.OK
    Private form As Form1

    Public Sub New()
        ' Oids 1 and 2 differ only in Categories, 4 is past and does not recur, 5 is past with
        ' RecurrenceType 1, 9 is a past task, 10 has no dates, and the 2099 entries stay in the
        ' future; the past dates are built from Now so the expiry tests hold on any day.
        Dim doc = <Outlook>
                      <Appointment Oid="1" Subject="Dentist" Start="2099-01-10T10:00:00" End="2099-01-10T11:00:00" Categories="Health"/>
                      <Appointment Oid="2" Subject="Dentist" Start="2099-01-10T10:00:00" End="2099-01-10T11:00:00"/>
                      <Appointment Oid="3" Subject="Review" Start="2099-01-12T10:00:00" End="2099-01-12T11:00:00" Categories="Work" ReminderSet="true"/>
                      <Appointment Oid="4" Subject="Conference" Start=<%= Now.AddDays(-12) %> End=<%= Now.AddDays(-10) %> Categories="Work"/>
                      <Appointment Oid="5" Subject="Team meeting" Start=<%= Now.AddDays(-30) %> End=<%= Now.AddDays(-30) %> RecurrenceType="1" Categories="Work"/>
                      <Appointment Oid="6" Subject="Launch" Start="2099-03-01T10:00:00" End="2099-03-01T11:00:00" Categories="Work"/>
                      <Contact Oid="7" FirstName="Anna" FileAs="Meier, Anna" Categories="Family"/>
                      <Contact Oid="8" FirstName="Bert" FileAs="Albers, Bert"/>
                      <Task Oid="9" Subject="Taxes" StartDate=<%= Now.AddDays(-8) %> DueDate=<%= Now.AddDays(-5) %> Categories="Home"/>
                      <Task Oid="10" Subject="Tidy up"/>
                      <Task Oid="11" Subject="Buy gifts" StartDate="2099-01-01T00:00:00" DueDate="2099-01-02T00:00:00"/>
                  </Outlook>
        doc.Save(store)
        ' The store stub reads this variable at each load and save; because this variable and
        ' Sprache are shared by the whole process, tests must not run in parallel, as the assembly
        ' attribute sets.
        Environment.SetEnvironmentVariable("OUTLOOK_STORE", store)
        AddHandler dialogs.Tick, AddressOf CloseDialogs
    End Sub

    Private Sub Open(ByVal culture As String)
        ' The culture decides how dates are shown (1/10/2099 under en-US) and which language the
        ' program picks.
        System.Threading.Thread.CurrentThread.CurrentCulture = New CultureInfo(culture)
        System.Threading.Thread.CurrentThread.CurrentUICulture = New CultureInfo(culture)
        Sprache = 0 ' as the program starts
        ' Started before the form is created, because a notice box already appears while the form
        ' opens, as DeleteStopsAtTheSharewareNotice expects.
        dialogs.Start()
        form = New Form1
        form.Show()
    End Sub

    Private Sub CloseDialogs(ByVal sender As Object, ByVal e As EventArgs)
        ' Every open form except the main one is taken as a dialog; the array is a snapshot
        ' because setting DialogResult closes a modal form and changes OpenForms during the loop.
        For Each dialog As Form In Application.OpenForms.Cast(Of Form)().Where(Function(f) f IsNot form).ToArray()
            notices.Add(dialog.Text)
            dialog.DialogResult = answer
        Next
    End Sub

    Private Function Entries() As String()
        Return form.ListView1.Items.Cast(Of ListViewItem)().Select(Function(i) i.Text).ToArray()
    End Function

    ' The Oids of the checked entries.
    Private Function Checked() As String()
        Return form.ListView1.Items.Cast(Of ListViewItem)().Where(Function(i) i.Checked).Select(Function(i) i.SubItems(1).Text).ToArray()
    End Function

    Private Function Reminded() As String()
        ' Oids whose alarm is on, read back from the file in document order; an item with no
        ' ReminderSet attribute counts as off, and a Boolean is written as true or false.
        Return XDocument.Load(store).Root.Elements().Where(Function(e) e.@ReminderSet = "true").Select(Function(e) e.@Oid).ToArray()
    End Function

    ''' <summary>
    ''' A date relative to now in the short format of the current culture, so call it only after
    ''' Open has set that culture.
    ''' </summary>
    Private Shared Function Shown(ByVal days As Integer) As String
        Return FormatDateTime(Now.AddDays(days), DateFormat.ShortDate)
    End Function

    <Fact>
    Sub ListsShowTheEntriesSortedWithTheirCount()
        Open("en-US")
        form.MenuItem9.PerformClick()
        ' Appointments are expected in order of Start, with the two equal Dentist rows next to
        ' each other.
        Assert.Equal({Shown(-30) & " Team meeting", Shown(-12) & " Conference", "1/10/2099 Dentist", "1/10/2099 Dentist", "1/12/2099 Review", "3/1/2099 Launch"}, Entries())
        Assert.Equal("Calendar [6]", form.Label1.Text)
        Assert.Empty(Checked())
        form.MenuItem10.PerformClick()
        ' Contacts are expected in order of FileAs.
        Assert.Equal({"Albers, Bert", "Meier, Anna"}, Entries())
        Assert.Equal("Contacts [2]", form.Label1.Text)
        form.MenuItem11.PerformClick()
        ' A task without dates shows none.
        Assert.Equal({"1/1/2099 Buy gifts", Shown(-8) & " Taxes", " Tidy up"}, Entries())
        Assert.Equal("Tasks [3]", form.Label1.Text)
    End Sub

    <Fact>
    Sub SearchChecksTheMatchingEntries()
        Open("en-US")
        form.MenuItem9.PerformClick()
        ' Case does not matter: DENT checks both Dentist rows, and the label then shows checked
        ' over listed.
        form.suchstr = "DENT"
        form.suchen()
        Assert.Equal({"1", "2"}, Checked())
        Assert.Equal("Calendar [2/6]", form.Label1.Text)
        ' An asterisk alone is expected to clear all checks.
        form.suchstr = "*"
        form.suchen()
        Assert.Empty(Checked())
    End Sub

    <Fact>
    Sub DoubleChecksTheSecondOfTwoEqualEntries()
        Open("en-US")
        form.MenuItem9.PerformClick()
        ' Of two appointments with equal subject, start and end, only the later one in the list is
        ' checked, although their categories differ.
        form.MenuItem5.PerformClick()
        Assert.Equal({"2"}, Checked())
    End Sub

    <Fact>
    Sub ExpiredChecksPastEntriesThatDoNotRecur()
        Open("en-US")
        form.MenuItem9.PerformClick()
        form.MenuItem6.PerformClick()
        ' Only 4 is checked: 5 is also past but recurs, and the others lie in 2099.
        Assert.Equal({"4"}, Checked())
        ' The task without dates, after the expired one, is not expired.
        form.MenuItem11.PerformClick()
        form.MenuItem6.PerformClick()
        ' Only 9 is checked: it was due five days ago, while 11 lies in 2099.
        Assert.Equal({"9"}, Checked())
    End Sub

    <Fact>
    Sub CategoriesAndDatesShowOnlyThoseEntries()
        Open("en-US")
        form.MenuItem9.PerformClick()
        form.MenuItem28.PerformClick()
        ' After the catch-all entry come only the categories of the listed appointments, not
        ' Family or Home from contacts and tasks.
        Assert.Equal({"*.*", "Health", "Work"}, form.ComboBox1.Items.Cast(Of String)())
        form.ComboBox1.Text = "Work"
        form.TextBox1.Text = "1/1/2099"
        form.TextBox2.Text = "1/31/2099"
        form.Button6.PerformClick()
        ' Work within January 2099 leaves only Review: Launch is in March, and the other Work
        ' entries lie before now.
        Assert.Equal({"1/12/2099 Review"}, Entries())
        Assert.Equal({"3"}, Checked())
        form.MenuItem10.PerformClick()
        form.MenuItem28.PerformClick()
        Assert.Equal({"*.*", "Family"}, form.ComboBox1.Items.Cast(Of String)())
        form.ComboBox1.Text = "Family"
        ' The January dates still in the boxes do not hide contacts, which have no dates.
        form.Button6.PerformClick()
        Assert.Equal({"Meier, Anna"}, Entries())
    End Sub

    <Fact>
    Sub SelectAllAndDeselectAll()
        Open("en-US")
        form.MenuItem11.PerformClick()
        form.MenuItem19.PerformClick()
        ' Checked Oids come in list order: Buy gifts, Taxes, Tidy up.
        Assert.Equal({"11", "9", "10"}, Checked())
        form.MenuItem29.PerformClick()
        Assert.Empty(Checked())
    End Sub

    <Fact>
    Sub AlarmOnAndOffAreSavedForTheCheckedEntriesOnly()
        Open("en-US")
        form.MenuItem9.PerformClick()
        ' Index 2 is the first Dentist row, Oid 1; Review, Oid 3, already has its alarm on in the
        ' store.
        form.ListView1.Items(2).Checked = True
        form.MenuItem23.PerformClick()
        Assert.Equal({"1", "3"}, Reminded())
        ' Alarm off changes only the checked Oid 1, so the unchecked 3 keeps its alarm.
        form.MenuItem24.PerformClick()
        Assert.Equal({"3"}, Reminded())
        form.MenuItem11.PerformClick()
        ' Index 1 of the task list is Taxes, Oid 9.
        form.ListView1.Items(1).Checked = True
        form.MenuItem23.PerformClick()
        Assert.Equal({"3", "9"}, Reminded())
    End Sub

    <Fact>
    Sub NewAddsAnEntryTitledInTheLanguage()
        Open("de-DE")
        form.MenuItem11.PerformClick()
        form.ListView1.ContextMenu.MenuItems(0).PerformClick()
        ' Change appends a new item at the end of the store, so the last Task element is the one
        ' just added.
        Dim neu As XElement = XDocument.Load(store).Root.Elements("Task").Last()
        Assert.Equal("Neu...", neu.@Subject)
        ' The due date is stored in the invariant XML form, hence the invariant parse; it is
        ' expected at 16:00 today.
        Assert.Equal(Today.AddHours(16), Date.Parse(neu.@DueDate, CultureInfo.InvariantCulture))
        Assert.Equal("Aufgaben [4]", form.Label1.Text)
    End Sub

    <Fact>
    Sub EnglishTextsWhenSpracheIsOne()
        Open("en-US")
        ' Open reset Sprache to 0, so a value of 1 shows that the form chose English from the
        ' culture.
        Assert.Equal(1, Sprache)
        Assert.Equal({"File", "Action", "Help"}, form.MainMenu1.MenuItems.Cast(Of MenuItem)().Select(Function(m) m.Text))
        Assert.Equal({"Open", "Open", "Open"}, {form.Button1.Text, form.Button2.Text, form.Button3.Text})
        Assert.Equal({"New", "Open", "Delete"}, form.ListView1.ContextMenu.MenuItems.Cast(Of MenuItem)().Select(Function(m) m.Text))
    End Sub

    <Fact>
    Sub DeleteStopsAtTheSharewareNotice()
        Open("en-US")
        ' The notice has already appeared once while the form opened.
        Assert.Equal({"Outlook Cleaner.NET 5.8"}, notices)
        form.MenuItem9.PerformClick()
        form.MenuItem19.PerformClick()
        form.MenuItem3.PerformClick()
        Assert.Equal(2, notices.Count)
        ' After the second notice, all 11 items are still in the store.
        Assert.Equal(11, XDocument.Load(store).Root.Elements().Count())
    End Sub

    <Fact>
    Sub OpenAndSendPerIrNameTheirEntries()
        Open("en-US")
        form.MenuItem10.PerformClick()
        ' The stub's Display and SendToInfrared write to standard output, which is captured here.
        Dim output As New StringWriter, stdout As TextWriter = Console.Out
        Console.SetOut(output)
        ' With nothing selected, Open opens nothing.
        form.ListView1.ContextMenu.MenuItems(1).PerformClick()
        ' Contacts list by FileAs, so index 1 is Meier, Anna (Oid 7) and index 0 is Albers, Bert
        ' (Oid 8).
        form.ListView1.Items(1).Selected = True
        form.ListView1.ContextMenu.MenuItems(1).PerformClick()
        form.ListView1.Items(0).Checked = True
        form.MenuItem25.PerformClick()
        Console.SetOut(stdout)
        Assert.Equal({"Display: Contact 7 ""Meier, Anna""", "SendToInfrared: Contact 8 ""Albers, Bert"""}, output.ToString().Split({Environment.NewLine}, StringSplitOptions.RemoveEmptyEntries))
    End Sub

    <Fact>
    Sub DeleteFromTheContextMenuRemovesTheSelectedEntryOnly()
        Open("en-US")
        form.MenuItem10.PerformClick()
        ' Answering No to the question keeps both contacts.
        answer = DialogResult.No
        form.ListView1.Items(1).Selected = True
        form.ListView1.ContextMenu.MenuItems(2).PerformClick()
        Assert.Equal({"7", "8"}, XDocument.Load(store).Root.Elements("Contact").Select(Function(e) e.@Oid))
        answer = DialogResult.Yes
        ' Meier, Anna is still selected, so answering Yes deletes it.
        form.ListView1.ContextMenu.MenuItems(2).PerformClick()
        Assert.Equal({"Albers, Bert"}, Entries())
        ' With nothing selected, Delete deletes nothing.
        form.ListView1.ContextMenu.MenuItems(2).PerformClick()
        Assert.Equal({"8"}, XDocument.Load(store).Root.Elements("Contact").Select(Function(e) e.@Oid))
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Closes the form, stops the dialog timer and removes this test's temporary store.
        If form IsNot Nothing Then form.Close()
        dialogs.Dispose()
        File.Delete(store)
    End Sub
End Class
