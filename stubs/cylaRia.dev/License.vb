' Stand-in for the maker's licence library cylaRia.dev. It never registers: no key, setting or
' call makes REGISTERED true, so the program always runs as the unregistered copy.
Public Class License

    Public Sub New(ByVal company As String, ByVal product As String, ByVal keyBytes As Byte())
    End Sub

    Public ReadOnly Property REGISTERED As Boolean
        Get
            Return False
        End Get
    End Property

    Public ReadOnly Property OWNER_NAME As String
        Get
            Return ""
        End Get
    End Property

    ''' <summary>
    ''' Every key is refused.
    ''' </summary>
    Public Function Register(ByVal key As String) As Boolean
        Return False
    End Function

    Public Sub UnRegister()
    End Sub
End Class
