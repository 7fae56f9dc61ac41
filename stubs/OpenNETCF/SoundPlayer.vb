' Stand-in for OpenNETCF.Media.SoundPlayer. This host has no device speaker: Play writes the
' location it would play to standard output.
Namespace Media

    Public Class SoundPlayer

        Public Property SoundLocation As String

        Public Sub Play()
            Console.WriteLine("play " & SoundLocation)
        End Sub
    End Class

End Namespace
