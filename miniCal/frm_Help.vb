Public Class frm_Help
  Dim pgAnchor As String

  Public Sub New(Optional ByVal PageAnchor As String = "")
    ' Dieser Aufruf ist für den Designer erforderlich.
    InitializeComponent()
    ' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.
    pgAnchor = PageAnchor
  End Sub

  Private Sub frm_Help_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
    lblHeader.Text = clsLang.getMessage("lbl_HeaderHelp")
    pnlHeader.BackColor = colors.MenuBackColor
    lblHeader.BackColor = colors.MenuBackColor
    Cursor.Current = Cursors.Default

    Dim Anchor As String = sAppPath & "\Help\miniCal_Help." & langKey
    ' add the anchor details
    If pgAnchor = "" Then
      Anchor = Anchor & ".htm"
    Else
      ' add anchor name
      Anchor = Anchor & ".htm" & pgAnchor
    End If

    brwsHelp.Navigate(New Uri(Anchor))

  End Sub

  Private Sub cmdHome_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdHome.Click
    Dim Anchor As String = sAppPath & "\Help\miniCal_Help." & langKey
    ' Home always jumps to anchStart, whatever anchor the form was opened with.
    Anchor += ".htm#anchStart"
    brwsHelp.Navigate(New Uri(Anchor))

  End Sub

  Private Sub frm_Help_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
    ' Closing the window returns OK, as the ok button in the device's title bar does.
    Me.DialogResult = Windows.Forms.DialogResult.OK
  End Sub
End Class
