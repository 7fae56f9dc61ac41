' Shows a settings dialog for the menu style and menu sound, reading and writing the shared module
' state menuStyle and PlaySound. On load, captions and combo entries are filled first and the
' stored values then select an entry, so the entry order in LoadCaptions defines what each index
' means. The Save and Cancel menu items only set DialogResult. The Closing handler then runs
' SaveSettings for OK, which copies the choices into the config row of dsetData, and a failed save
' cancels the close.
Imports cylaRia.int
Imports cylaRia.int.ColorSelector

Partial Public Class frm_Settings

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    Private Sub mnuCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCancel.Click
        Me.DialogResult = DialogResult.Cancel
    End Sub

    Private Sub mnuSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSave.Click
        ' Setting DialogResult closes the modal form, which raises the Closing handler where the
        ' actual save happens.
        Me.DialogResult = DialogResult.OK
    End Sub

    ''' <summary>
    ''' Only an OK result saves; cancelling the close keeps the dialog open with the user's choices
    ''' intact.
    ''' </summary>
    Private Sub frm_Settings_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        If Me.DialogResult = DialogResult.OK Then
            If SaveSettings() = False Then
                MessageBox.Show(clsLang.getMessage("msgErr_SaveSettings"), clsLang.getMessage("msgCapt_Error"), MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                e.Cancel = True
            End If
        End If
    End Sub

    Private Sub frm_Settings_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' LoadCaptions must run before the SelectedIndex lines below, because the combos are empty
        ' until it adds their entries.
        Call LoadCaptions()
        Call SetColors()
        ' menuStyle's values (cylaRia = 0, WinMobile5 = 1) match the order the style entries are
        ' added in LoadCaptions, so the enum serves directly as the index.
        CType(Me.detVSettings.Items("cbxMenuStyle"), Resco.Controls.DetailView.ItemComboBox).SelectedIndex = menuStyle
        If menuStyle = MenuDesign.cylaRia Then
            Me.detVSettings.Items("cbxMenuSound").Visible = True
        Else
            Me.detVSettings.Items("cbxMenuSound").Visible = False
        End If
        ' Sound entries are added Off then On, so index 1 means sound on and index 0 means off.
        If PlaySound = True Then
            CType(Me.detVSettings.Items("cbxMenuSound"), Resco.Controls.DetailView.ItemComboBox).SelectedIndex = 1
        Else
            CType(Me.detVSettings.Items("cbxMenuSound"), Resco.Controls.DetailView.ItemComboBox).SelectedIndex = 0
        End If
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Entries are appended with Add, so this must run once per form instance; a second call would
    ''' duplicate every combo entry.
    ''' </summary>
    Private Sub LoadCaptions()
        With clsLang
            mnuCancel.Text = .getMessage("lbl_Cancel")
            mnuSave.Text = .getMessage("lbl_Save")
            lblHeader.Text = .getMessage("lbl_SystemSettings")
            ' Menü-Design
            Me.detVSettings.Items("cbxMenuStyle").Label = .getMessage("lbl_MenuStyle") & ":"
            CType(Me.detVSettings.Items("cbxMenuStyle"), Resco.Controls.DetailView.ItemComboBox).Add(.getMessage("lbl_MenuStyle_cylaRia"))
            CType(Me.detVSettings.Items("cbxMenuStyle"), Resco.Controls.DetailView.ItemComboBox).Add(.getMessage("lbl_MenuStyle_WM5"))
            Me.detVSettings.Items("cbxMenuSound").Label = .getMessage("lbl_MenuSound") & ":"
            CType(Me.detVSettings.Items("cbxMenuSound"), Resco.Controls.DetailView.ItemComboBox).Add(.getMessage("lbl_Off"))
            CType(Me.detVSettings.Items("cbxMenuSound"), Resco.Controls.DetailView.ItemComboBox).Add(.getMessage("lbl_On"))
        End With
    End Sub
    Private Sub SetColors()
        With Me
            Me.pnlHeader.BackColor = colors.MenuBackColor
            Me.lblHeader.BackColor = colors.MenuBackColor
            Me.BackColor = colors.BackColor
            Me.detVSettings.BackColor = colors.BackColor
        End With
    End Sub
    Private Function SaveSettings() As Boolean
        Dim dRow As DataRow
        ' The selected index becomes the MenuDesign value directly, e.g. the second entry (index
        ' 1) gives WinMobile5.
        menuStyle = CType(Me.detVSettings.Items("cbxMenuStyle"), Resco.Controls.DetailView.ItemComboBox).SelectedIndex
        If CType(Me.detVSettings.Items("cbxMenuSound"), Resco.Controls.DetailView.ItemComboBox).SelectedIndex = 1 Then
            PlaySound = True
        Else
            PlaySound = False
        End If
        ' Takes the first config row with fldID 0; main writes dsetData back to db_miniCal.xml
        ' only after the main form's message loop ends.
        dRow = dsetData.Tables("tblConfigs").Select("fldID = 0")(0)
        dRow.Item("fldMenuStyle") = CType(menuStyle, Integer)
        dRow.Item("fldPlayMenuSound") = PlaySound
        ' Choosing the WinMobile5 style shows a note that a restart is needed.
        If menuStyle = MenuDesign.WinMobile5 Then
            MessageBox.Show(clsLang.getMessage("msgInf_WMStyleRestart"))
        End If
        Return True
    End Function

    Private Sub detVSettings_ItemChanged(ByVal sender As Object, ByVal e As Resco.Controls.DetailView.ItemEventArgs) Handles detVSettings.ItemChanged
        ' Item 0 is cbxMenuStyle, the first item added to detVSettings. As in the Load handler,
        ' the sound row is shown only for the cylaRia style.
        If e.item.Index = 0 Then
            ' The combo index is compared with a MenuDesign value, relying on the same entry order
            ' as the Load handler.
            If CType(e.item, Resco.Controls.DetailView.ItemComboBox).SelectedIndex = MenuDesign.cylaRia Then
                Me.detVSettings.Items("cbxMenuSound").Visible = True
            Else
                Me.detVSettings.Items("cbxMenuSound").Visible = False
            End If
        End If
    End Sub
End Class
