' Stand-in for OpenNETCF.Windows.Forms.Button2 (a Compact Framework button with image and border
' settings), built on the desktop Button.
Namespace Windows.Forms

    Public Class Button2
        Inherits System.Windows.Forms.Button

        Private border As System.Windows.Forms.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D

        ''' <summary>
        ''' FixedSingle is drawn flat with a thin frame, Fixed3D as a raised button.
        ''' </summary>
        Public Property BorderStyle As System.Windows.Forms.BorderStyle
            Get
                Return border
            End Get
            Set(ByVal value As System.Windows.Forms.BorderStyle)
                border = value
                If value = System.Windows.Forms.BorderStyle.Fixed3D Then
                    FlatStyle = System.Windows.Forms.FlatStyle.Standard
                Else
                    FlatStyle = System.Windows.Forms.FlatStyle.Flat
                End If
            End Set
        End Property

        Public Shadows Property ImageAlign As OpenNETCF.Drawing.ContentAlignment2
            Get
                Return CType(MyBase.ImageAlign, OpenNETCF.Drawing.ContentAlignment2)
            End Get
            Set(ByVal value As OpenNETCF.Drawing.ContentAlignment2)
                MyBase.ImageAlign = CType(value, System.Drawing.ContentAlignment)
            End Set
        End Property

        Public Shadows Property TextAlign As OpenNETCF.Drawing.ContentAlignment2
            Get
                Return CType(MyBase.TextAlign, OpenNETCF.Drawing.ContentAlignment2)
            End Get
            Set(ByVal value As OpenNETCF.Drawing.ContentAlignment2)
                MyBase.TextAlign = CType(value, System.Drawing.ContentAlignment)
            End Set
        End Property
    End Class

End Namespace

Namespace Drawing

    ''' <summary>
    ''' The alignments the forms use, with the values of System.Drawing.ContentAlignment.
    ''' </summary>
    Public Enum ContentAlignment2
        TopRight = 4
        MiddleLeft = 16
        MiddleRight = 64
    End Enum

End Namespace
