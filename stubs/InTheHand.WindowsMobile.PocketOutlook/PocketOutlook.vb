' Stand-in for InTheHand.WindowsMobile.PocketOutlook, the library over the device's Pocket Outlook
' store. Here the store is pim.xml beside the program: one <Appointment id="n"> or <Task id="n">
' element per item, with a child element per field (Subject, Body, Categories, Start, End,
' AllDayEvent, Location, StartDate, DueDate, Complete; dates as yyyy-MM-ddTHH:mm:ss). A task
' without a DueDate element has no due date. A new OutlookSession reads the file; Update and
' Delete write it.
Imports System.Globalization
Imports System.IO
Imports System.Reflection
Imports System.Text.RegularExpressions
Imports System.Xml

Public Class ItemId
    Friend ReadOnly Value As Integer

    Public Sub New(ByVal id As Integer)
        Value = id
    End Sub

    Public Overrides Function ToString() As String
        Return Value.ToString(CultureInfo.InvariantCulture)
    End Function
End Class

Public MustInherit Class PimItem
    Friend Session As OutlookSession
    Private id As New ItemId(0)

    Public ReadOnly Property ItemId As ItemId
        Get
            Return id
        End Get
    End Property

    Public Property Subject As String = ""
    Public Property Body As String = ""
    Public Property Categories As String = ""

    ''' <summary>
    ''' The fields that pim.xml holds: every writable text, date and yes/no property.
    ''' </summary>
    Friend Function Fields() As IEnumerable(Of PropertyInfo)
        Dim list As New List(Of PropertyInfo)
        For Each p As PropertyInfo In Me.GetType.GetProperties
            If p.CanWrite AndAlso (p.PropertyType Is GetType(String) OrElse p.PropertyType Is GetType(Date) OrElse p.PropertyType Is GetType(Boolean)) Then list.Add(p)
        Next
        Return list
    End Function

    ''' <summary>
    ''' Saves the item; a new one gets the next free number.
    ''' </summary>
    Public Sub Update()
        If Not Session.Items.Contains(Me) Then
            Dim highest As Integer = 0
            For Each other As PimItem In Session.Items
                highest = Math.Max(highest, other.ItemId.Value)
            Next
            id = New ItemId(highest + 1)
            Session.Items.Add(Me)
        End If
        Session.Save()
    End Sub

    Public Sub Delete()
        Session.Items.Remove(Me)
        Session.Save()
    End Sub

    ''' <summary>
    ''' Stands for the device's editor: OK saves the item, Cancel leaves it as it was.
    ''' </summary>
    Public Function ShowDialog() As DialogResult
        Dim before As PimItem = CType(MemberwiseClone(), PimItem)
        Dim grid As New PropertyGrid With {.Dock = DockStyle.Fill, .SelectedObject = Me}
        Dim ok As New Button With {.Text = "OK", .DialogResult = DialogResult.OK, .Dock = DockStyle.Bottom}
        Dim cancel As New Button With {.Text = "Cancel", .DialogResult = DialogResult.Cancel, .Dock = DockStyle.Bottom}
        Using editor As New Form With {.Text = Me.GetType.Name, .AcceptButton = ok, .CancelButton = cancel}
            editor.Controls.AddRange(New Control() {grid, ok, cancel})
            Dim result As DialogResult = editor.ShowDialog()
            If result = DialogResult.OK Then
                Update()
            Else
                For Each p As PropertyInfo In Fields()
                    p.SetValue(Me, p.GetValue(before, Nothing), Nothing)
                Next
            End If
            Return result
        End Using
    End Function

    ''' <summary>
    ''' The appointment or task with that number in the newest session, or Nothing.
    ''' </summary>
    Public Shared Function FromItemId(ByVal itemId As ItemId) As PimItem
        For Each item As PimItem In OutlookSession.Current.Items
            If item.ItemId.Value = itemId.Value Then Return item
        Next
        Return Nothing
    End Function

    Friend Sub Read(ByVal element As XmlElement)
        id = New ItemId(Integer.Parse(element.GetAttribute("id"), CultureInfo.InvariantCulture))
        For Each p As PropertyInfo In Fields()
            Dim field As XmlNode = element.Item(p.Name)
            If field IsNot Nothing Then p.SetValue(Me, Convert.ChangeType(field.InnerText, p.PropertyType, CultureInfo.InvariantCulture), Nothing)
        Next
    End Sub

    Friend Sub Write(ByVal element As XmlElement)
        element.SetAttribute("id", ItemId.ToString)
        For Each p As PropertyInfo In Fields()
            Dim value As Object = p.GetValue(Me, Nothing)
            If value.Equals(Date.MinValue) Then Continue For
            If TypeOf value Is Date Then value = CDate(value).ToString("yyyy-MM-ddTHH:mm:ss", CultureInfo.InvariantCulture)
            element.AppendChild(element.OwnerDocument.CreateElement(p.Name)).InnerText = Convert.ToString(value, CultureInfo.InvariantCulture)
        Next
    End Sub
End Class

Public Class Appointment
    Inherits PimItem

    Public Property Start As Date = Date.Today.AddHours(Date.Now.Hour + 1)
    Public Property [End] As Date = Start.AddHours(1)
    Public Property AllDayEvent As Boolean
    Public Property Location As String = ""
End Class

Public Class Task
    Inherits PimItem

    Public Property StartDate As Date = Date.MinValue
    ''' <summary>
    ''' Date.MinValue stands for no due date.
    ''' </summary>
    Public Property DueDate As Date = Date.MinValue
    Public Property Complete As Boolean
End Class

''' <summary>
''' A folder's items, walked in the order of the last Sort.
''' </summary>
Public Class PimItemCollection(Of T As {PimItem, New})
    Implements IEnumerable

    Private ReadOnly session As OutlookSession
    Private sortProperty As String
    Private sortDescending As Boolean
    Private found As New List(Of T)
    Private position As Integer

    Friend Sub New(ByVal session As OutlookSession)
        Me.session = session
    End Sub

    ''' <summary>
    ''' Kept only: no item in this store recurs.
    ''' </summary>
    Public Property IncludeRecurrences As Boolean

    Public Sub Sort(ByVal propertyName As String, ByVal descending As Boolean)
        sortProperty = propertyName
        sortDescending = descending
    End Sub

    ''' <summary>
    ''' The items in sort order. Date.MinValue (no date) sorts after every date, so it comes last
    ''' ascending and first descending.
    ''' </summary>
    Private Function Ordered() As List(Of T)
        Dim list As New List(Of T)
        For Each item As PimItem In session.Items
            If TypeOf item Is T Then list.Add(CType(item, T))
        Next
        If sortProperty Is Nothing Then Return list
        Dim key As Func(Of T, Object) = Function(item)
                                            Dim value As Object = GetType(T).GetProperty(sortProperty).GetValue(item, Nothing)
                                            If value.Equals(Date.MinValue) Then Return Date.MaxValue
                                            Return value
                                        End Function
        If sortDescending Then Return list.OrderByDescending(key).ToList
        Return list.OrderBy(key).ToList
    End Function

    ''' <summary>
    ''' The first item in sort order that meets every clause of the filter, or Nothing. A clause
    ''' compares a date field, its time included, with a quoted date in the current culture, as in
    ''' [Start] &gt;= "3/1/2026" (midnight when it names no time); clauses are joined by AND.
    ''' </summary>
    Public Function Find(ByVal filter As String) As T
        Dim clauses As MatchCollection = Regex.Matches(filter, "\[(\w+)\]\s*(>=|<=|=|>|<)\s*""([^""]*)""")
        found = Ordered().FindAll(Function(item)
                                      For Each clause As Match In clauses
                                          Dim value As Date = CDate(GetType(T).GetProperty(clause.Groups(1).Value).GetValue(item, Nothing))
                                          Dim order As Integer = value.CompareTo(Date.Parse(clause.Groups(3).Value, CultureInfo.CurrentCulture))
                                          Dim holds As Boolean
                                          Select Case clause.Groups(2).Value
                                              Case "=" : holds = order = 0
                                              Case ">" : holds = order > 0
                                              Case ">=" : holds = order >= 0
                                              Case "<" : holds = order < 0
                                              Case "<=" : holds = order <= 0
                                          End Select
                                          If Not holds Then Return False
                                      Next
                                      Return True
                                  End Function)
        position = -1
        Return FindNext()
    End Function

    ''' <summary>
    ''' The next item after the last one found that meets the last Find's filter, or Nothing.
    ''' </summary>
    Public Function FindNext() As T
        position += 1
        If position >= found.Count Then Return Nothing
        Return found(position)
    End Function

    ''' <summary>
    ''' A new item of this folder; it joins the store when Update saves it.
    ''' </summary>
    Public Function AddNew() As T
        Dim item As New T
        item.Session = session
        Return item
    End Function

    Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
        Return Ordered().GetEnumerator()
    End Function
End Class

Public Class AppointmentFolder
    Public ReadOnly Property Items As PimItemCollection(Of Appointment)

    Friend Sub New(ByVal session As OutlookSession)
        Items = New PimItemCollection(Of Appointment)(session)
    End Sub
End Class

Public Class TaskFolder
    Public ReadOnly Property Items As PimItemCollection(Of Task)

    Friend Sub New(ByVal session As OutlookSession)
        Items = New PimItemCollection(Of Task)(session)
    End Sub
End Class

Public Class OutlookSession
    Implements IDisposable

    ''' <summary>
    ''' The newest session, whose items FromItemId searches.
    ''' </summary>
    Friend Shared Current As OutlookSession
    Friend ReadOnly Items As New List(Of PimItem)
    Private ReadOnly path As String = System.IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "pim.xml")

    Public ReadOnly Property Appointments As AppointmentFolder
    Public ReadOnly Property Tasks As TaskFolder

    Public Sub New()
        Appointments = New AppointmentFolder(Me)
        Tasks = New TaskFolder(Me)
        If File.Exists(path) Then
            Dim doc As New XmlDocument
            doc.Load(path)
            For Each element As XmlElement In doc.DocumentElement.ChildNodes.OfType(Of XmlElement)
                Dim item As PimItem = If(element.Name = "Task", CType(New Task, PimItem), New Appointment)
                item.Session = Me
                item.Read(element)
                Items.Add(item)
            Next
        End If
        Current = Me
    End Sub

    ''' <summary>
    ''' The distinct category names the items carry, trimmed, in the order first met.
    ''' </summary>
    Public ReadOnly Property Categories As String()
        Get
            Dim names As New List(Of String)
            For Each item As PimItem In Items
                For Each part As String In item.Categories.Split(","c)
                    If part.Trim <> "" AndAlso Not names.Contains(part.Trim) Then names.Add(part.Trim)
                Next
            Next
            Return names.ToArray
        End Get
    End Property

    Friend Sub Save()
        Dim doc As New XmlDocument
        doc.AppendChild(doc.CreateElement("pim"))
        For Each item As PimItem In Items
            item.Write(CType(doc.DocumentElement.AppendChild(doc.CreateElement(item.GetType.Name)), XmlElement))
        Next
        doc.Save(path)
    End Sub

    ''' <summary>
    ''' Nothing is held open: the file is read whole when the session starts.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
    End Sub
End Class
