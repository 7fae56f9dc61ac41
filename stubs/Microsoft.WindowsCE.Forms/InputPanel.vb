' Stand-in for Microsoft.WindowsCE.Forms.InputPanel, the device's soft keyboard. This host has
' none, so the panel only keeps its Enabled state.
Public Class InputPanel
    Inherits System.ComponentModel.Component

    Public Property Enabled As Boolean
End Class
