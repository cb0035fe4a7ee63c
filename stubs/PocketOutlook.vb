' Stand-in for InTheHand.PocketOutlook, the library through which the device reaches Pocket Outlook's
' calendar, contacts and tasks. Here the store is one XML file, its path in the environment variable
' OUTLOOK_STORE (default: outlook.xml in the working folder): an element an item, named by its
' ItemType, its properties as attributes. It is read when an OutlookApplication is created and written
' at each Save and Delete. Display and the infrared port have no device here: each call writes one
' line to standard output.
Namespace InTheHand.PocketOutlook

    Public Enum ItemType
        Appointment
        Contact
        Task
    End Enum

    Public Enum Folders
        Infrared
    End Enum

    Friend Module Store
        Function FilePath() As String
            Dim p As String = Environment.GetEnvironmentVariable("OUTLOOK_STORE")
            If String.IsNullOrEmpty(p) Then p = "outlook.xml"
            Return p
        End Function

        ' No file is an empty store.
        Function Load() As XDocument
            If File.Exists(FilePath()) Then Return XDocument.Load(FilePath())
            Return New XDocument(New XElement("Outlook"))
        End Function

        ' Puts the item in place of the one with that Oid in the file as it stands now, or adds it,
        ' a new one (Oid 0) with the next Oid; Nothing deletes it.
        Sub Change(ByVal oid As Integer, ByVal element As XElement)
            Dim doc As XDocument = Load()
            If oid = 0 AndAlso element IsNot Nothing Then
                element.SetAttributeValue("Oid", doc.Root.Elements().Select(Function(e) CInt(e.Attribute("Oid"))).DefaultIfEmpty().Max() + 1)
            End If
            Dim old As XElement = doc.Root.Elements().FirstOrDefault(Function(e) CInt(e.Attribute("Oid")) = oid)
            If old Is Nothing Then doc.Root.Add(element) Else old.ReplaceWith(element)
            doc.Save(FilePath())
        End Sub
    End Module

    Public Class OutlookApplication
        Implements IDisposable

        Private ReadOnly items As List(Of OutlookItem)

        Public Sub New()
            items = Load().Root.Elements().Select(AddressOf OutlookItem.Create).ToList()
            Calendar = New Folder(ItemType.Appointment, ItemsOf(ItemType.Appointment))
            Contacts = New Folder(ItemType.Contact, ItemsOf(ItemType.Contact))
            Tasks = New Folder(ItemType.Task, ItemsOf(ItemType.Task))
        End Sub

        Public ReadOnly Property Calendar As Folder
        Public ReadOnly Property Contacts As Folder
        Public ReadOnly Property Tasks As Folder

        Public ReadOnly Property Categories As String()
            Get
                Return items.Select(Function(i) i.Categories).Where(Function(c) c <> "").Distinct().ToArray()
            End Get
        End Property

        Private Function ItemsOf(ByVal type As ItemType) As List(Of OutlookItem)
            Return items.Where(Function(i) i.Element.Name.LocalName = type.ToString()).ToList()
        End Function

        Public Function GetItemFromOid(ByVal oid As Integer, ByVal type As ItemType) As OutlookItem
            Return ItemsOf(type).FirstOrDefault(Function(i) i.Oid = oid)
        End Function

        ''' <summary>
        ''' Ignores kind and gives a new, empty folder on each call that is not tied to the store,
        ''' whereas the library returns the Pocket Outlook default folder that kind names, here the
        ''' infrared folder.
        ''' </summary>
        Public Function GetDefaultFolder(ByVal kind As Folders) As Folder
            Return New Folder(Nothing, New List(Of OutlookItem))
        End Function

        Public Sub ReceiveFromInfrared()
            Console.WriteLine("ReceiveFromInfrared")
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class

    Public Class Folder
        Implements IDisposable

        Private ReadOnly type As ItemType
        Private ReadOnly content As List(Of OutlookItem)

        Friend Sub New(ByVal type As ItemType, ByVal content As List(Of OutlookItem))
            Me.type = type
            Me.content = content
        End Sub

        Public ReadOnly Property Items As OutlookItemCollection
            Get
                Return New OutlookItemCollection(type, content)
            End Get
        End Property

        Public Sub AddItemToInfraredFolder(ByVal type As ItemType, ByVal item As OutlookItem)
            content.Add(item)
        End Sub

        Public Sub SendToInfrared()
            Console.WriteLine("SendToInfrared: " & String.Join(", ", content))
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class

    Public Class OutlookItemCollection
        Implements IEnumerable, IDisposable

        Private ReadOnly type As ItemType
        Private content As List(Of OutlookItem)

        Friend Sub New(ByVal type As ItemType, ByVal content As IEnumerable(Of OutlookItem))
            Me.type = type
            Me.content = content.ToList()
        End Sub

        Public ReadOnly Property Count As Integer
            Get
                Return content.Count
            End Get
        End Property

        ' A new item of the folder's type; it joins the store at its first Save.
        Public Function Add() As OutlookItem
            Return OutlookItem.Create(New XElement(type.ToString()))
        End Function

        ' Sorts in place by one property, named as "[Name]"; equal items keep their order.
        Public Sub Sort(ByVal sortKey As String, ByVal descending As Boolean)
            Dim name As String = sortKey.Trim("["c, "]"c)
            Dim order As Comparer(Of Object) = Comparer(Of Object).Create(Function(a, b) If(descending, -1, 1) * Compare(a, b))
            content = content.OrderBy(Function(i) CallByName(i, name, CallType.Get), order).ToList()
        End Sub

        ' The items that match every clause [Name] op "value" of the filter, in the same order.
        Public Function Restrict(ByVal filter As String) As OutlookItemCollection
            Dim kept As IEnumerable(Of OutlookItem) = content
            ' Only clauses of the form [Name] op "value" are read, and every one found must hold,
            ' whatever joins them in the filter; Pocket Outlook's Restrict also accepts OR between
            ' clauses, which this stub treats as AND.
            For Each clause As Match In Regex.Matches(filter, "\[(\w+)\]\s*(<>|>=|<=|=|>|<)\s*""([^""]*)""")
                Dim name As String = clause.Groups(1).Value, op As String = clause.Groups(2).Value
                Dim text As String = clause.Groups(3).Value
                kept = kept.Where(Function(i) Matches(Compare(CallByName(i, name, CallType.Get), text), op)).ToList()
            Next
            Return New OutlookItemCollection(type, kept)
        End Function

        ' A Date compares as a date, the other value parsed in the current culture; the rest as text, ignoring case.
        Private Shared Function Compare(ByVal a As Object, ByVal b As Object) As Integer
            If TypeOf a Is Date Then Return Date.Compare(CDate(a), CDate(b))
            Return String.Compare(CStr(a), CStr(b), StringComparison.CurrentCultureIgnoreCase)
        End Function

        Private Shared Function Matches(ByVal c As Integer, ByVal op As String) As Boolean
            Select Case op
                Case "=" : Return c = 0
                Case "<>" : Return c <> 0
                Case ">=" : Return c >= 0
                Case "<=" : Return c <= 0
                Case ">" : Return c > 0
                Case Else : Return c < 0
            End Select
        End Function

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return content.GetEnumerator()
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class

    ' What appointments, contacts and tasks share: an element of the store.
    Public MustInherit Class OutlookItem
        Implements IDisposable

        Friend ReadOnly Element As XElement

        Friend Sub New(ByVal element As XElement)
            Me.Element = element
        End Sub

        Friend Shared Function Create(ByVal element As XElement) As OutlookItem
            Select Case element.Name.LocalName
                Case "Appointment" : Return New Appointment(element)
                Case "Contact" : Return New Contact(element)
                Case Else : Return New Task(element)
            End Select
        End Function

        ' An attribute as the type of its default; the default where there is none.
        Friend Function GetValue(Of T)(ByVal name As String, ByVal none As T) As T
            Dim a As XAttribute = Element.Attribute(name)
            If a Is Nothing Then Return none
            Return CType(Convert.ChangeType(a.Value, GetType(T), CultureInfo.InvariantCulture), T)
        End Function

        Friend Sub SetValue(ByVal name As String, ByVal value As Object)
            Element.SetAttributeValue(name, value)
        End Sub

        Friend MustOverride ReadOnly Property Title As String

        Public ReadOnly Property Oid As Integer
            Get
                Return GetValue("Oid", 0)
            End Get
        End Property

        Public Property Categories As String
            Get
                Return GetValue("Categories", "")
            End Get
            Set(ByVal value As String)
                SetValue("Categories", value)
            End Set
        End Property

        Public Sub Save()
            Change(Oid, Element)
        End Sub

        Public Sub Delete()
            Change(Oid, Nothing)
        End Sub

        Public Sub Display()
            Console.WriteLine("Display: " & ToString())
        End Sub

        Public Overrides Function ToString() As String
            Return Element.Name.LocalName & " " & Oid & " """ & Title & """"
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class

    Public Class RecurrencePattern
        ' -1 where the appointment does not recur.
        Public Property RecurrenceType As Integer
    End Class

    ' What appointments and tasks share: a subject and an alarm.
    Public MustInherit Class ReminderItem
        Inherits OutlookItem

        Friend Sub New(ByVal element As XElement)
            MyBase.New(element)
        End Sub

        Friend Overrides ReadOnly Property Title As String
            Get
                Return Subject
            End Get
        End Property

        Public Property Subject As String
            Get
                Return GetValue("Subject", "")
            End Get
            Set(ByVal value As String)
                SetValue("Subject", value)
            End Set
        End Property

        Public Property ReminderSet As Boolean
            Get
                Return GetValue("ReminderSet", False)
            End Get
            Set(ByVal value As Boolean)
                SetValue("ReminderSet", value)
            End Set
        End Property
    End Class

    Public Class Appointment
        Inherits ReminderItem

        Friend Sub New(ByVal element As XElement)
            MyBase.New(element)
        End Sub

        Public Property Start As Date
            Get
                Return GetValue("Start", Date.MinValue)
            End Get
            Set(ByVal value As Date)
                SetValue("Start", value)
            End Set
        End Property

        Public Property [End] As Date
            Get
                Return GetValue("End", Date.MinValue)
            End Get
            Set(ByVal value As Date)
                SetValue("End", value)
            End Set
        End Property

        Public ReadOnly Property RecurrencePattern As RecurrencePattern
            Get
                Return New RecurrencePattern With {.RecurrenceType = GetValue("RecurrenceType", -1)}
            End Get
        End Property
    End Class

    Public Class Contact
        Inherits OutlookItem

        Friend Sub New(ByVal element As XElement)
            MyBase.New(element)
        End Sub

        Friend Overrides ReadOnly Property Title As String
            Get
                Return FileAs
            End Get
        End Property

        Public Property FirstName As String
            Get
                Return GetValue("FirstName", "")
            End Get
            Set(ByVal value As String)
                SetValue("FirstName", value)
            End Set
        End Property

        Public Property FileAs As String
            Get
                Return GetValue("FileAs", "")
            End Get
            Set(ByVal value As String)
                SetValue("FileAs", value)
            End Set
        End Property
    End Class

    Public Class Task
        Inherits ReminderItem

        Friend Sub New(ByVal element As XElement)
            MyBase.New(element)
        End Sub

        ' A task without dates holds Date.MinValue.
        Public Property StartDate As Date
            Get
                Return GetValue("StartDate", Date.MinValue)
            End Get
            Set(ByVal value As Date)
                SetValue("StartDate", value)
            End Set
        End Property

        Public Property DueDate As Date
            Get
                Return GetValue("DueDate", Date.MinValue)
            End Get
            Set(ByVal value As Date)
                SetValue("DueDate", value)
            End Set
        End Property
    End Class

End Namespace
