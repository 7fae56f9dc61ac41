' Stand-in for Resco.Controls.AdvancedList, a Compact Framework list control whose rows are drawn
' from row templates. This replacement draws the rows itself on a desktop control and raises
' CellClick for the cell under the pointer.
Imports System.Collections.ObjectModel

Public Enum Alignment
    MiddleCenter
    MiddleRight
    MiddleLeft
End Enum

Public Enum BorderType
    None
    Bottom
    Top
    Rectangle
End Enum

Public Enum SelectionMode
    None
    SelectDeselect
    NoSelect
End Enum

Public Enum SeparatorType
    None
    Vertical
    Horizontal
End Enum

Public Class CellSource
    ''' <summary>
    ''' When set, the cell shows this value instead of the row's value at the cell's index.
    ''' </summary>
    Public Property ConstantData As Object
End Class

Public Class Cell
    Public Property Name As String = ""
    Public Property Bounds As Rectangle
    Public Property BackColor As Color = Color.Empty
    Public Property ForeColor As Color = Color.Black
    Public Property Alignment As Alignment = Alignment.MiddleLeft
    Public Property Border As BorderType
    Public Property CellSource As New CellSource

    Public Function Clone() As Cell
        Dim copy As Cell = CType(MemberwiseClone(), Cell)
        copy.CellSource = New CellSource With {.ConstantData = CellSource.ConstantData}
        Return copy
    End Function

    ''' <summary>
    ''' The cell's rectangle inside a row of the given width; a width of -1 runs to the right edge.
    ''' </summary>
    Friend Function Area(ByVal rowWidth As Integer, ByVal top As Integer) As Rectangle
        Dim width As Integer = Bounds.Width
        If width = -1 Then width = rowWidth - Bounds.X
        Return New Rectangle(Bounds.X, top + Bounds.Y, width, Bounds.Height)
    End Function

    Friend Overridable Sub Paint(ByVal g As Graphics, ByVal area As Rectangle, ByVal value As Object, ByVal listFont As Font)
    End Sub
End Class

Public Class TextCell
    Inherits Cell

    Public Property TextFont As Font
    Public Property AutoHeight As Boolean

    Friend Overrides Sub Paint(ByVal g As Graphics, ByVal area As Rectangle, ByVal value As Object, ByVal listFont As Font)
        If value Is Nothing Then Return
        Dim format As New StringFormat With {.LineAlignment = StringAlignment.Center, .Trimming = StringTrimming.EllipsisCharacter}
        If Not AutoHeight Then format.FormatFlags = StringFormatFlags.NoWrap
        Select Case Alignment
            Case Alignment.MiddleCenter
                format.Alignment = StringAlignment.Center
            Case Alignment.MiddleRight
                format.Alignment = StringAlignment.Far
        End Select
        Using brush As New SolidBrush(ForeColor)
            g.DrawString(value.ToString, If(TextFont, listFont), brush, area, format)
        End Using
    End Sub
End Class

Public Class ImageCell
    Inherits Cell

    Public Property ImageList As ImageList
    Public Property ImageIndex As Integer = -1
    Public Property AutoResize As Boolean
    Public Property AutoTransparent As Boolean

    Friend Overrides Sub Paint(ByVal g As Graphics, ByVal area As Rectangle, ByVal value As Object, ByVal listFont As Font)
        If CellSource.ConstantData IsNot Nothing Then value = CellSource.ConstantData
        If ImageList Is Nothing OrElse value Is Nothing OrElse Not IsNumeric(value) Then Return
        Dim index As Integer = CInt(value)
        If index >= 0 AndAlso index < ImageList.Images.Count Then g.DrawImage(ImageList.Images(index), area)
    End Sub
End Class

Public Class SeparatorCell
    Inherits Cell

    Public Property SeparatorType As SeparatorType

    Friend Overrides Sub Paint(ByVal g As Graphics, ByVal area As Rectangle, ByVal value As Object, ByVal listFont As Font)
        Using pen As New Pen(ForeColor)
            If SeparatorType = SeparatorType.Vertical Then
                g.DrawLine(pen, area.Left, area.Top, area.Left, area.Bottom)
            Else
                g.DrawLine(pen, area.Left, area.Top, area.Right, area.Top)
            End If
        End Using
    End Sub
End Class

Public Class RowTemplate
    Private backColorValue As Color = Color.White
    Friend Owner As AdvancedList

    Public Property Name As String = ""
    Public Property Height As Integer = 16
    Public ReadOnly Property CellTemplates As New Collection(Of Cell)

    ''' <summary>
    ''' Setting it repaints the list that holds the template.
    ''' </summary>
    Public Property BackColor As Color
        Get
            Return backColorValue
        End Get
        Set(ByVal value As Color)
            backColorValue = value
            If Owner IsNot Nothing Then Owner.Invalidate()
        End Set
    End Property

    ''' <summary>
    ''' A template with copies of this one's cells, so the copy's cells can be changed alone.
    ''' </summary>
    Public Function Clone() As RowTemplate
        Dim copy As New RowTemplate With {.Name = Name, .Height = Height, .BackColor = BackColor}
        For Each c As Cell In CellTemplates
            copy.CellTemplates.Add(c.Clone())
        Next
        Return copy
    End Function
End Class

Public Class TemplateCollection
    Inherits Collection(Of RowTemplate)

    Private ReadOnly owner As AdvancedList

    Friend Sub New(ByVal owner As AdvancedList)
        Me.owner = owner
    End Sub

    Protected Overrides Sub InsertItem(ByVal index As Integer, ByVal item As RowTemplate)
        item.Owner = owner
        MyBase.InsertItem(index, item)
    End Sub

    Default Public Overloads ReadOnly Property Item(ByVal name As String) As RowTemplate
        Get
            For Each t As RowTemplate In Me
                If t.Name = name Then Return t
            Next
            Return Nothing
        End Get
    End Property
End Class

Public Class Row
    Private ReadOnly values As Object()
    Private selectedValue As Boolean
    Private templateValue As Integer
    Private selectedTemplateValue As Integer
    Friend Owner As AdvancedList

    Public Sub New(ByVal templateIndex As Integer, ByVal selectedTemplateIndex As Integer, ByVal cellCount As Integer)
        templateValue = templateIndex
        selectedTemplateValue = selectedTemplateIndex
        values = New Object(cellCount - 1) {}
    End Sub

    Default Public Property Item(ByVal index As Integer) As Object
        Get
            If index < 0 OrElse index >= values.Length Then Return Nothing
            Return values(index)
        End Get
        Set(ByVal value As Object)
            values(index) = value
            Changed()
        End Set
    End Property

    Public Property TemplateIndex As Integer
        Get
            Return templateValue
        End Get
        Set(ByVal value As Integer)
            templateValue = value
            Changed()
        End Set
    End Property

    Public Property SelectedTemplateIndex As Integer
        Get
            Return selectedTemplateValue
        End Get
        Set(ByVal value As Integer)
            selectedTemplateValue = value
            Changed()
        End Set
    End Property

    Public Property Selected As Boolean
        Get
            Return selectedValue
        End Get
        Set(ByVal value As Boolean)
            selectedValue = value
            Changed()
        End Set
    End Property

    ''' <summary>
    ''' The template the row is drawn with: the selected one while the row is selected.
    ''' </summary>
    Public ReadOnly Property CurrentTemplateIndex As Integer
        Get
            If selectedValue Then Return selectedTemplateValue
            Return templateValue
        End Get
    End Property

    Private Sub Changed()
        If Owner IsNot Nothing Then Owner.Changed()
    End Sub
End Class

Public Class RowCollection
    Inherits Collection(Of Row)

    Private ReadOnly owner As AdvancedList

    Friend Sub New(ByVal owner As AdvancedList)
        Me.owner = owner
    End Sub

    Protected Overrides Sub InsertItem(ByVal index As Integer, ByVal item As Row)
        item.Owner = owner
        MyBase.InsertItem(index, item)
        owner.Changed()
    End Sub

    Protected Overrides Sub ClearItems()
        MyBase.ClearItems()
        owner.Changed()
    End Sub
End Class

Public Class CellEventArgs
    Inherits EventArgs

    Public Property DataRow As Row
    Public Property RowIndex As Integer
    Public Property CellIndex As Integer
    Public Property CellData As Object
    Public Property Cell As Cell
End Class

Public Class AdvancedList
    Inherits ScrollableControl

    Private updating As Boolean
    Private ReadOnly measure As Graphics = Graphics.FromImage(New Bitmap(1, 1))
    Private border As BorderStyle

    Public ReadOnly Property Templates As TemplateCollection
    Public ReadOnly Property DataRows As RowCollection
    Public Property GridColor As Color
    Public Property ScrollbarWidth As Integer
    Public Property SelectionMode As SelectionMode

    Public Event CellClick(ByVal sender As Object, ByVal e As CellEventArgs)

    Public Sub New()
        DataRows = New RowCollection(Me)
        Templates = New TemplateCollection(Me)
        AutoScroll = True
        DoubleBuffered = True
        BackColor = Color.White
    End Sub

    Public Property BorderStyle As BorderStyle
        Get
            Return border
        End Get
        Set(ByVal value As BorderStyle)
            border = value
            Invalidate()
        End Set
    End Property

    ''' <summary>
    ''' Rows change without repainting until EndInit.
    ''' </summary>
    Public Sub BeginInit()
        updating = True
    End Sub

    Public Sub EndInit()
        updating = False
        Changed()
    End Sub

    Friend Sub Changed()
        If updating Then Return
        Dim total As Integer = 0
        For Each r As Row In DataRows
            total += RowHeight(r)
        Next
        AutoScrollMinSize = New Size(0, total)
        Invalidate()
    End Sub

    Private Function TemplateOf(ByVal r As Row) As RowTemplate
        Dim index As Integer = r.CurrentTemplateIndex
        If index < 0 OrElse index >= Templates.Count Then Return Nothing
        Return Templates(index)
    End Function

    ''' <summary>
    ''' The template's height, grown where an AutoHeight text cell needs more room for its text.
    ''' </summary>
    Private Function RowHeight(ByVal r As Row) As Integer
        Dim t As RowTemplate = TemplateOf(r)
        If t Is Nothing Then Return 0
        Dim height As Integer = t.Height
        For i As Integer = 0 To t.CellTemplates.Count - 1
            Dim cell As TextCell = TryCast(t.CellTemplates(i), TextCell)
            If cell IsNot Nothing AndAlso cell.AutoHeight AndAlso r(i) IsNot Nothing Then
                Dim area As Rectangle = cell.Area(ClientSize.Width, 0)
                Dim size As SizeF = measure.MeasureString(r(i).ToString, If(cell.TextFont, Font), Math.Max(area.Width, 1))
                height = Math.Max(height, area.Y + CInt(Math.Ceiling(size.Height)))
            End If
        Next
        Return height
    End Function

    Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
        MyBase.OnPaint(e)
        Dim g As Graphics = e.Graphics
        Dim top As Integer = AutoScrollPosition.Y
        Dim width As Integer = ClientSize.Width
        For Each r As Row In DataRows
            Dim t As RowTemplate = TemplateOf(r)
            If t Is Nothing Then Continue For
            Dim height As Integer = RowHeight(r)
            Using brush As New SolidBrush(t.BackColor)
                g.FillRectangle(brush, 0, top, width, height)
            End Using
            For i As Integer = 0 To t.CellTemplates.Count - 1
                Dim cell As Cell = t.CellTemplates(i)
                If cell.Bounds.Width = 0 AndAlso cell.Bounds.Height = 0 Then Continue For
                Dim area As Rectangle = cell.Area(width, top)
                If TypeOf cell Is TextCell AndAlso CType(cell, TextCell).AutoHeight Then area.Height = top + height - area.Y
                If cell.BackColor <> Color.Empty Then
                    Using brush As New SolidBrush(cell.BackColor)
                        g.FillRectangle(brush, area)
                    End Using
                End If
                cell.Paint(g, area, r(i), Font)
                If cell.Border = BorderType.Rectangle Then g.DrawRectangle(Pens.Gray, area.X, area.Y, area.Width - 1, area.Height - 1)
            Next
            top += height
        Next
        If border <> BorderStyle.None Then g.DrawRectangle(Pens.Black, 0, 0, Width - 1, Height - 1)
    End Sub

    ''' <summary>
    ''' Finds the row and the cell under the pointer and raises CellClick; the first cell in
    ''' template order whose area holds the point wins, and CellIndex is -1 where none does.
    ''' </summary>
    Protected Overrides Sub OnMouseClick(ByVal e As MouseEventArgs)
        MyBase.OnMouseClick(e)
        Dim top As Integer = AutoScrollPosition.Y
        For rowIndex As Integer = 0 To DataRows.Count - 1
            Dim r As Row = DataRows(rowIndex)
            Dim height As Integer = RowHeight(r)
            If e.Y >= top AndAlso e.Y < top + height Then
                Dim args As New CellEventArgs With {.DataRow = r, .RowIndex = rowIndex, .CellIndex = -1}
                Dim t As RowTemplate = TemplateOf(r)
                For i As Integer = 0 To t.CellTemplates.Count - 1
                    Dim cell As Cell = t.CellTemplates(i)
                    If cell.Bounds.Width = 0 AndAlso cell.Bounds.Height = 0 Then Continue For
                    If cell.Area(ClientSize.Width, top).Contains(e.Location) Then
                        args.CellIndex = i
                        args.CellData = r(i)
                        args.Cell = cell
                        Exit For
                    End If
                Next
                RaiseEvent CellClick(Me, args)
                Return
            End If
            top += height
        Next
    End Sub
End Class
