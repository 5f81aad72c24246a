' Stand-in for Pocket Outlook, the device's own organiser (InTheHand.WindowsMobile.PocketOutlook).
' Its contacts and appointments are kept in PocketOutlook.xml beside the program, made when missing;
' only the members the program calls. ShowDialog is a plain window that shows the item's fields.
Imports System.Globalization

Namespace InTheHand.WindowsMobile.PocketOutlook

    Public Class ItemId
        Friend ReadOnly Value As Integer

        Public Sub New(ByVal id As Integer)
            Value = id
        End Sub

        Public Overrides Function ToString() As String
            Return Value.ToString()
        End Function
    End Class

    ''' <summary>The device's one store of items, PocketOutlook.xml, read anew for every call.</summary>
    Friend Module PimStore
        Friend ReadOnly Property FileName As String
            Get
                Return IO.Path.Combine(IO.Path.GetDirectoryName(GetType(PimItem).Assembly.Location), "PocketOutlook.xml")
            End Get
        End Property

        Friend Function StoredItems() As List(Of PimItem)
            Dim items As New List(Of PimItem)
            If Not IO.File.Exists(FileName) Then
                Save(items)
                Return items
            End If
            For Each element As XElement In XDocument.Load(FileName).Root.Elements()
                Dim item As PimItem = If(element.Name = "Contact", CType(New Contact, PimItem), New Appointment)
                item.Load(element)
                items.Add(item)
            Next
            Return items
        End Function

        Friend Sub Save(ByVal items As List(Of PimItem))
            Dim root As New XElement("PocketOutlook")
            For Each item As PimItem In items
                root.Add(item.ToXml())
            Next
            root.Save(FileName)
        End Sub
    End Module

    Public MustInherit Class PimItem
        Private id As Integer

        Public ReadOnly Property ItemId As ItemId
            Get
                Return New ItemId(id)
            End Get
        End Property

        Public Shared Function FromItemId(ByVal itemId As ItemId) As PimItem
            Dim found As PimItem = StoredItems().Find(Function(item) item.id = itemId.Value)
            If found Is Nothing Then Throw New ArgumentException("No item with the id " & itemId.ToString())
            Return found
        End Function

        ''' <summary>Stores the item; a new one gets the next free id.</summary>
        Public Sub Update()
            Dim items As List(Of PimItem) = StoredItems()
            If id = 0 Then id = If(items.Count = 0, 1, items.Max(Function(item) item.id) + 1)
            Dim index As Integer = items.FindIndex(Function(item) item.id = id)
            If index < 0 Then items.Add(Me) Else items(index) = Me
            Save(items)
        End Sub

        Public Sub Delete()
            Dim items As List(Of PimItem) = StoredItems()
            items.RemoveAll(Function(item) item.id = id)
            Save(items)
        End Sub

        ''' <summary>
        ''' A plain window listing the item's stored fields stands in here for the item's own Pocket
        ''' Outlook dialog, which the library opens instead.
        ''' </summary>
        Public Sub ShowDialog()
            Dim shown As New System.Text.StringBuilder
            For Each field As XAttribute In ToXml().Attributes()
                shown.AppendLine(field.Name.LocalName & ": " & field.Value)
            Next
            Using window As New Form
                window.Text = [GetType]().Name
                window.ClientSize = New Size(240, 268)
                window.Controls.Add(New Label With {.Dock = DockStyle.Fill, .Text = shown.ToString()})
                window.ShowDialog()
            End Using
        End Sub

        Friend Function ToXml() As XElement
            Dim element As New XElement([GetType]().Name, New XAttribute("ItemId", id))
            For Each field As KeyValuePair(Of String, Object) In Fields()
                If TypeOf field.Value Is Date Then
                    If CDate(field.Value) <> Date.MinValue Then element.SetAttributeValue(field.Key, CDate(field.Value).ToString("s"))
                Else
                    element.SetAttributeValue(field.Key, field.Value)
                End If
            Next
            Return element
        End Function

        Friend Sub Load(ByVal element As XElement)
            id = CInt(element.Attribute("ItemId"))
            LoadFields(element)
        End Sub

        Friend MustOverride Function Fields() As Dictionary(Of String, Object)
        Friend MustOverride Sub LoadFields(ByVal element As XElement)

        Protected Shared Function Text(ByVal element As XElement, ByVal name As String) As String
            Return If(CStr(element.Attribute(name)), "")
        End Function

        Protected Shared Function DateValue(ByVal element As XElement, ByVal name As String) As Date
            If element.Attribute(name) Is Nothing Then Return Date.MinValue
            Return Date.Parse(element.Attribute(name).Value, CultureInfo.InvariantCulture)
        End Function
    End Class

    Public Class Contact
        Inherits PimItem
        Public Property FirstName As String = ""
        Public Property LastName As String = ""
        Public Property FileAs As String = ""
        ''' <summary>Date.MinValue when there is none.</summary>
        Public Property Birthday As Date = Date.MinValue
        Public Property Anniversary As Date = Date.MinValue

        Friend Overrides Function Fields() As Dictionary(Of String, Object)
            Return New Dictionary(Of String, Object) From {{"FirstName", FirstName}, {"LastName", LastName}, {"FileAs", FileAs}, {"Birthday", Birthday}, {"Anniversary", Anniversary}}
        End Function

        Friend Overrides Sub LoadFields(ByVal element As XElement)
            FirstName = Text(element, "FirstName")
            LastName = Text(element, "LastName")
            FileAs = Text(element, "FileAs")
            Birthday = DateValue(element, "Birthday")
            Anniversary = DateValue(element, "Anniversary")
        End Sub
    End Class

    Public Enum RecurrenceType
        NoRecurrence = -1
        Yearly = 5
    End Enum

    Public Enum Month
        January = 1
        February
        March
        April
        May
        June
        July
        August
        September
        October
        November
        December
    End Enum

    Public Enum BusyStatus
        Busy = 2
    End Enum

    Public Enum Sensitivity
        Normal = 0
    End Enum

    Public Class Recurrence
        Public Property RecurrenceType As RecurrenceType = RecurrenceType.NoRecurrence
        Public Property PatternStartDate As Date
        Private endDate As Date

        ''' <summary>A series given an end date no longer runs without end.</summary>
        Public Property PatternEndDate As Date
            Get
                Return endDate
            End Get
            Set(ByVal value As Date)
                endDate = value
                NoEndDate = False
            End Set
        End Property

        Public Property PatternStartTime As Date
        Public Property NoEndDate As Boolean
        Public Property MonthOfYear As Month
        Public Property DayOfMonth As Integer

        Public Sub Clear()
            RecurrenceType = RecurrenceType.NoRecurrence
            NoEndDate = False
        End Sub
    End Class

    Public Class Appointment
        Inherits PimItem
        Public Property Subject As String = ""
        Public Property Location As String = ""
        Public Property Start As Date
        Public Property [End] As Date
        Public Property AllDayEvent As Boolean
        Public ReadOnly Property RecurrencePattern As New Recurrence
        Public Property ReminderSet As Boolean
        Public Property ReminderDialog As Boolean
        Public Property ReminderSoundFile As String = ""
        Public Property ReminderMinutesBeforeStart As Integer
        Public Property BusyStatus As BusyStatus
        Public Property Sensitivity As Sensitivity
        Public Property Categories As String = ""

        Public ReadOnly Property IsRecurring As Boolean
            Get
                Return RecurrencePattern.RecurrenceType <> RecurrenceType.NoRecurrence
            End Get
        End Property

        ''' <summary>
        ''' Only these fields are written to the file, so ReminderDialog, ReminderSoundFile,
        ''' BusyStatus, Sensitivity and the pattern's dates, time, month and day are lost once an
        ''' appointment is stored and read back, and LoadFields restores only a yearly recurrence.
        ''' Pocket Outlook keeps every property.
        ''' </summary>
        Friend Overrides Function Fields() As Dictionary(Of String, Object)
            Return New Dictionary(Of String, Object) From {{"Subject", Subject}, {"Location", Location}, {"Start", Start}, {"End", [End]}, {"AllDayEvent", AllDayEvent},
                {"Recurrence", RecurrencePattern.RecurrenceType}, {"NoEndDate", RecurrencePattern.NoEndDate}, {"ReminderSet", ReminderSet}, {"ReminderMinutesBeforeStart", ReminderMinutesBeforeStart}, {"Categories", Categories}}
        End Function

        Friend Overrides Sub LoadFields(ByVal element As XElement)
            Subject = Text(element, "Subject")
            Location = Text(element, "Location")
            Start = DateValue(element, "Start")
            [End] = DateValue(element, "End")
            AllDayEvent = Text(element, "AllDayEvent") = "true"
            If Text(element, "Recurrence") = "Yearly" Then RecurrencePattern.RecurrenceType = RecurrenceType.Yearly
            RecurrencePattern.NoEndDate = Text(element, "NoEndDate") = "true"
            ReminderSet = Text(element, "ReminderSet") = "true"
            ReminderMinutesBeforeStart = CInt(Val(Text(element, "ReminderMinutesBeforeStart")))
            Categories = Text(element, "Categories")
        End Sub
    End Class

    Public Class ContactCollection
        Implements IEnumerable(Of Contact)

        Public ReadOnly Property Count As Integer
            Get
                Return StoredItems().OfType(Of Contact).Count()
            End Get
        End Property

        ''' <summary>A new contact; Update stores it.</summary>
        Public Function AddNew() As Contact
            Return New Contact
        End Function

        Public Function GetEnumerator() As IEnumerator(Of Contact) Implements IEnumerable(Of Contact).GetEnumerator
            Return StoredItems().OfType(Of Contact).ToList().GetEnumerator()
        End Function

        Private Function GetEnumerator1() As IEnumerator Implements IEnumerable.GetEnumerator
            Return GetEnumerator()
        End Function
    End Class

    Public Class AppointmentCollection
        Public ReadOnly Property Count As Integer
            Get
                Return StoredItems().OfType(Of Appointment).Count()
            End Get
        End Property

        ''' <summary>A new appointment; Update stores it.</summary>
        Public Function AddNew() As Appointment
            Return New Appointment
        End Function

        ''' <summary>
        ''' The first appointment that starts on the date of a restriction of the form
        ''' [Start] = "short date", or Nothing.
        ''' </summary>
        Public Function Find(ByVal restriction As String) As Appointment
            Dim day As Date = CDate(restriction.Split(""""c)(1)).Date
            Return StoredItems().OfType(Of Appointment).FirstOrDefault(Function(item) item.Start.Date = day)
        End Function
    End Class

    Public Class ContactFolder
        Public ReadOnly Items As New ContactCollection
    End Class

    Public Class AppointmentFolder
        Public ReadOnly Items As New AppointmentCollection
    End Class

    Public Class OutlookSession
        Implements IDisposable
        Public ReadOnly Contacts As New ContactFolder
        Public ReadOnly Appointments As New AppointmentFolder

        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class

End Namespace
