' Loads a colour scheme from an XML file into a DataSet and exposes six colours from the first row
' of its "Colors" table as properties. Each colour is kept as an "R,G,B" text value: getters split
' it into an opaque Color, and setters write the components back. Edits stay in memory until
' SaveColors writes the DataSet to the same path, while ReloadColors discards them by rereading
' the file.
Imports System.Drawing

Public Class cls_ColorScheme

    ''' <summary>
    ''' The single row every property reads and writes; ReloadColors replaces it, so a row fetched
    ''' before a reload no longer belongs to the live DataSet.
    ''' </summary>
    Dim drow As System.Data.DataRow
    Dim dset As New System.Data.DataSet
    Public xmlpath As String

    Public Sub New(ByVal XMLPathName As String)
        xmlpath = XMLPathName
        dset.ReadXml(XMLPathName)
        ' Requires a "Colors" table with at least one row, otherwise this throws; only row 0 is
        ' ever used.
        drow = dset.Tables("Colors").Rows(0)
    End Sub



    Public Property BackColor() As System.Drawing.Color
        Get
            Dim str As String = drow("BackColor").ToString
            Dim s() As String = str.Split(",")
            ' For example, "255,128,0" gives R=255, G=128, B=0 with alpha 255; fewer than three
            ' parts, or a part outside 0–255, throws.
            Return Color.FromArgb(CInt(s(0)), CInt(s(1)), CInt(s(2)))
        End Get
        Set(ByVal value As System.Drawing.Color)
            ' Alpha is not stored, so a translucent colour is read back opaque.
            drow("BackColor") = value.R & "," & value.G & "," & value.B
        End Set
    End Property

    Public Property TabBackColor() As System.Drawing.Color
        Get
            Dim str As String = drow("TabBackColor").ToString
            Dim s() As String = str.Split(",")
            Return Color.FromArgb(CInt(s(0)), CInt(s(1)), CInt(s(2)))
        End Get
        Set(ByVal value As System.Drawing.Color)
            drow("TabBackColor") = value.R & "," & value.G & "," & value.B
        End Set
    End Property

    Public Property TabHeadColor() As System.Drawing.Color
        Get
            Dim str As String = drow("TabHeadColor").ToString
            Dim s() As String = str.Split(",")
            Return Color.FromArgb(CInt(s(0)), CInt(s(1)), CInt(s(2)))
        End Get
        Set(ByVal value As System.Drawing.Color)
            drow("TabHeadColor") = value.R & "," & value.G & "," & value.B
        End Set
    End Property

    Public Property TabSelColor() As System.Drawing.Color
        Get
            Dim str As String = drow("TabSelColor").ToString
            Dim s() As String = str.Split(",")
            Return Color.FromArgb(CInt(s(0)), CInt(s(1)), CInt(s(2)))
        End Get
        Set(ByVal value As System.Drawing.Color)
            drow("TabSelColor") = value.R & "," & value.G & "," & value.B
        End Set
    End Property

    Public Property MenuBackColor() As System.Drawing.Color
        Get
            Dim str As String = drow("MenuBackColor").ToString
            Dim s() As String = str.Split(",")
            Return Color.FromArgb(CInt(s(0)), CInt(s(1)), CInt(s(2)))
        End Get
        Set(ByVal value As System.Drawing.Color)
            drow("MenuBackColor") = value.R & "," & value.G & "," & value.B
        End Set
    End Property

    Public Property ButtonColor() As System.Drawing.Color
        Get
            Dim str As String = drow("ButtonColor").ToString
            Dim s() As String = str.Split(",")
            Return Color.FromArgb(CInt(s(0)), CInt(s(1)), CInt(s(2)))
        End Get
        Set(ByVal value As System.Drawing.Color)
            drow("ButtonColor") = value.R & "," & value.G & "," & value.B
        End Set
    End Property



    Public Sub SaveColors()
        ' Writes the whole DataSet, overwriting the file it was loaded from.
        dset.WriteXml(xmlpath)
    End Sub

    Public Sub ReloadColors()
        ' A fresh DataSet keeps the file's rows from merging with the rows already loaded.
        dset = New System.Data.DataSet
        dset.ReadXml(xmlpath)
        drow = dset.Tables("Colors").Rows(0)
    End Sub


End Class
