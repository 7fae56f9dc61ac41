' Stand-in for Resco.Controls.DetailView, a Compact Framework control that stacks labelled
' editors one below another. This replacement lays out desktop controls: a label of LabelWidth
' and the item's editor (a drop-down list, a text box or a link) for each visible item.
Imports System.Collections.ObjectModel

Public Enum RescoComboBoxStyle
    DropDown
    DropDownList
End Enum

Public Enum ItemBorder
    None
    Flat
End Enum

Public Class ItemEventArgs
    Inherits EventArgs

    Public Sub New(ByVal item As Item)
        Me.Item = item
    End Sub

    Public ReadOnly Property Item As Item

    Public ReadOnly Property Name As String
        Get
            Return Item.Name
        End Get
    End Property
End Class

Public Class Item
    Friend ReadOnly Caption As New Label With {.TextAlign = ContentAlignment.MiddleLeft}
    Friend ReadOnly Editor As Control
    Friend Owner As DetailView
    Private heightValue As Integer = 16
    Private visibleValue As Boolean = True
    Private borderValue As ItemBorder = ItemBorder.Flat

    Protected Sub New(ByVal editor As Control)
        Me.Editor = editor
    End Sub

    Public Property Name As String = ""

    Public Property Label As String
        Get
            Return Caption.Text
        End Get
        Set(ByVal value As String)
            Caption.Text = value
        End Set
    End Property

    Public Property LabelFont As Font
        Get
            Return Caption.Font
        End Get
        Set(ByVal value As Font)
            Caption.Font = value
        End Set
    End Property

    Public WriteOnly Property LabelAlignment As HorizontalAlignment
        Set(ByVal value As HorizontalAlignment)
            Caption.TextAlign = {ContentAlignment.MiddleLeft, ContentAlignment.MiddleRight, ContentAlignment.MiddleCenter}(value)
        End Set
    End Property

    Public Overridable Property Text As String
        Get
            Return Editor.Text
        End Get
        Set(ByVal value As String)
            Editor.Text = value
        End Set
    End Property

    Public Property TextFont As Font
        Get
            Return Editor.Font
        End Get
        Set(ByVal value As Font)
            Editor.Font = value
        End Set
    End Property

    Public Property Height As Integer
        Get
            Return heightValue
        End Get
        Set(ByVal value As Integer)
            heightValue = value
            Arrange()
        End Set
    End Property

    ''' <summary>
    ''' A hidden item takes no room: the items below it move up.
    ''' </summary>
    Public Property Visible As Boolean
        Get
            Return visibleValue
        End Get
        Set(ByVal value As Boolean)
            visibleValue = value
            Arrange()
        End Set
    End Property

    Public ReadOnly Property Index As Integer
        Get
            If Owner Is Nothing Then Return -1
            Return Owner.Items.IndexOf(Me)
        End Get
    End Property

    Public Property ItemBorder As ItemBorder
        Get
            Return borderValue
        End Get
        Set(ByVal value As ItemBorder)
            borderValue = value
            If TypeOf Editor Is TextBoxBase Then CType(Editor, TextBoxBase).BorderStyle = If(value = ItemBorder.None, BorderStyle.None, BorderStyle.FixedSingle)
        End Set
    End Property

    Public Sub SetFocus()
        Editor.Focus()
    End Sub

    Private Sub Arrange()
        If Owner IsNot Nothing Then Owner.Arrange()
    End Sub
End Class

Public Class ItemComboBox
    Inherits Item

    Private ReadOnly box As ComboBox

    Public Sub New()
        MyBase.New(New ComboBox With {.DropDownStyle = ComboBoxStyle.DropDownList})
        box = CType(Editor, ComboBox)
        AddHandler box.SelectedIndexChanged, Sub() If Owner IsNot Nothing Then Owner.RaiseItemChanged(Me)
    End Sub

    Public Property DropDownStyle As RescoComboBoxStyle
        Get
            Return If(box.DropDownStyle = ComboBoxStyle.DropDownList, RescoComboBoxStyle.DropDownList, RescoComboBoxStyle.DropDown)
        End Get
        Set(ByVal value As RescoComboBoxStyle)
            box.DropDownStyle = If(value = RescoComboBoxStyle.DropDownList, ComboBoxStyle.DropDownList, ComboBoxStyle.DropDown)
        End Set
    End Property

    ''' <summary>
    ''' The list's entries, replaced by the given ones.
    ''' </summary>
    Public WriteOnly Property StringData As String()
        Set(ByVal value As String())
            box.Items.Clear()
            box.Items.AddRange(value)
        End Set
    End Property

    Public ReadOnly Property Items As ComboBox.ObjectCollection
        Get
            Return box.Items
        End Get
    End Property

    Public Sub Add(ByVal text As String)
        box.Items.Add(text)
    End Sub

    Public Sub Clear()
        box.Items.Clear()
    End Sub

    Public Function IndexOf(ByVal text As String) As Integer
        Return box.Items.IndexOf(text)
    End Function

    Public Property SelectedIndex As Integer
        Get
            Return box.SelectedIndex
        End Get
        Set(ByVal value As Integer)
            box.SelectedIndex = value
        End Set
    End Property

    ''' <summary>
    ''' The selected entry; setting it selects the entry with that text.
    ''' </summary>
    Public Overrides Property Text As String
        Get
            If box.SelectedIndex < 0 Then Return ""
            Return box.Items(box.SelectedIndex).ToString
        End Get
        Set(ByVal value As String)
            box.SelectedIndex = box.Items.IndexOf(value)
        End Set
    End Property

    Public Property DroppedDown As Boolean
        Get
            Return box.DroppedDown
        End Get
        Set(ByVal value As Boolean)
            box.DroppedDown = value
        End Set
    End Property
End Class

Public Class ItemTextBox
    Inherits Item

    Public Sub New()
        MyBase.New(New TextBox)
    End Sub

    Public Property SelectionStart As Integer
        Get
            Return CType(Editor, TextBox).SelectionStart
        End Get
        Set(ByVal value As Integer)
            CType(Editor, TextBox).SelectionStart = value
        End Set
    End Property

    Public Property SelectionLength As Integer
        Get
            Return CType(Editor, TextBox).SelectionLength
        End Get
        Set(ByVal value As Integer)
            CType(Editor, TextBox).SelectionLength = value
        End Set
    End Property
End Class

Public Class ItemLink
    Inherits Item

    Public Sub New()
        MyBase.New(New LinkLabel With {.TextAlign = ContentAlignment.MiddleLeft})
        AddHandler Editor.Click, Sub() If Owner IsNot Nothing Then Owner.RaiseItemClick(Me)
    End Sub
End Class

Public Class ItemCollection
    Inherits Collection(Of Item)

    Private ReadOnly owner As DetailView

    Friend Sub New(ByVal owner As DetailView)
        Me.owner = owner
    End Sub

    Default Public Overloads ReadOnly Property Item(ByVal name As String) As Item
        Get
            For Each i As Item In Me
                If i.Name = name Then Return i
            Next
            Return Nothing
        End Get
    End Property

    Protected Overrides Sub InsertItem(ByVal index As Integer, ByVal item As Item)
        MyBase.InsertItem(index, item)
        item.Owner = owner
        owner.Controls.Add(item.Caption)
        owner.Controls.Add(item.Editor)
        owner.Adopt(item.Editor)
        owner.Arrange()
    End Sub
End Class

Public Class DetailView
    Inherits Control

    Private labelWidthValue As Integer = 80
    Private selectedItemValue As Item

    Public ReadOnly Property Items As ItemCollection

    Public Event ItemChanged(ByVal sender As Object, ByVal e As ItemEventArgs)
    Public Event ItemClick(ByVal sender As Object, ByVal e As ItemEventArgs)

    Public Sub New()
        Items = New ItemCollection(Me)
    End Sub

    Public Property LabelWidth As Integer
        Get
            Return labelWidthValue
        End Get
        Set(ByVal value As Integer)
            labelWidthValue = value
            Arrange()
        End Set
    End Property

    Public Property SelectedItem As Item
        Get
            Return selectedItemValue
        End Get
        Set(ByVal value As Item)
            selectedItemValue = value
            value.SetFocus()
        End Set
    End Property

    Friend Sub RaiseItemChanged(ByVal item As Item)
        RaiseEvent ItemChanged(Me, New ItemEventArgs(item))
    End Sub

    Friend Sub RaiseItemClick(ByVal item As Item)
        RaiseEvent ItemClick(Me, New ItemEventArgs(item))
    End Sub

    ''' <summary>
    ''' A key pressed in an item's editor, and the focus it takes, are the DetailView's own.
    ''' </summary>
    Friend Sub Adopt(ByVal editor As Control)
        AddHandler editor.KeyDown, Sub(sender, e) OnKeyDown(e)
        AddHandler editor.GotFocus, Sub(sender, e) OnGotFocus(e)
    End Sub

    ''' <summary>
    ''' Places the visible items one below another, each a label of LabelWidth and its editor.
    ''' </summary>
    Friend Sub Arrange()
        Dim top As Integer = 0
        For Each i As Item In Items
            i.Caption.Visible = i.Visible AndAlso LabelWidth > 0
            i.Editor.Visible = i.Visible
            If i.Visible Then
                i.Caption.SetBounds(0, top, LabelWidth, i.Height)
                i.Editor.SetBounds(LabelWidth, top, Math.Max(Width - LabelWidth, 0), i.Height)
                ' A drop-down list keeps the height its font needs, which may be more.
                top += Math.Max(i.Height, i.Editor.Height)
            End If
        Next
    End Sub

    Protected Overrides Sub OnResize(ByVal e As EventArgs)
        MyBase.OnResize(e)
        Arrange()
    End Sub
End Class
