' Shows the license and version screen. On load it picks one of two layouts from
' License.REGISTERED: a read-only view with the owner name, or a view that asks for a license key.
' Closing with any result other than Cancel passes a typed key to License.Register, and the close
' is cancelled if the key is rejected, or if no key was typed while still unregistered. The menu
' handlers only set DialogResult, which starts that close check. The soft input panel sipMain is
' turned on for key entry and turned off after a successful registration or a cancel.
Imports cylaRia.dev
Imports Resco.Controls.DetailView
Imports System.ComponentModel
Imports System.Drawing
Imports System.Windows.Forms
Imports miniCal.modMain


Public Class frm_Info

    Private Sub frm_Info_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load


        HR_Back.BackColor = colors.MenuBackColor
        dtvLicenseKey.BackColor = Color.White
        Me.BackColor = Color.White

        If License.REGISTERED Then

            ' The owner name moves up to y=24 because the key field above it is hidden in this
            ' layout.
            lblOwnerName.Location = New Point(8, 24)
            lblLicenseInfo.Text = clsLang.getMessage("lbl_Registered")
            lblOwnerName.ForeColor = Color.Black
            lblOwnerName.Text = License.OWNER_NAME
            dtvLicenseKey.Visible = False
            ' With OK removed, only the relabelled Cancel item remains, so this dialog always
            ' closes as Cancel and the key check in Closing is skipped.
            mnuMain.MenuItems.Remove(mnuOK)
            mnuCancel.Text = clsLang.getMessage("lbl_Back")

        Else
            lblOwnerName.Location = New Point(8, 59)
            dtvLicenseKey.Visible = True
            lblLicenseInfo.Text = clsLang.getMessage("lbl_FillLicense")

            ' A missing owner name shows a red message in place of the name.
            If License.OWNER_NAME = "" Then
                lblOwnerName.ForeColor = Color.Red
                lblOwnerName.Text = clsLang.getMessage("msg_NoOwnerName")
            Else
                lblOwnerName.ForeColor = Color.Black
                lblOwnerName.Text = License.OWNER_NAME
            End If

            dtvLicenseKey.Items.Item(0).Label = clsLang.getMessage("lbl_LicenseKey")
            mnuCancel.Text = clsLang.getMessage("lbl_Cancel")
            mnuOK.Text = clsLang.getMessage("lbl_OK")
            dtvLicenseKey.Items.Item(0).SetFocus()

            If Not sipMain.Enabled Then
                sipMain.Enabled = True
            End If

        End If


	    'Version übername
        Dim s As String = System.Reflection.Assembly.GetExecutingAssembly.FullName

        Dim verArr As String() = s.Split(",")

        lblVersNr.Text = verArr(1) & " " & System.Globalization.CultureInfo.CurrentCulture.ToString()

        ' WaitCursor deaktivieren
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Turns the input panel back on whenever the key field gets focus, since a cancelled close
    ''' turns it off.
    ''' </summary>
    Private Sub dtvLicenseKey_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtvLicenseKey.GotFocus
        If Not sipMain.Enabled Then
            sipMain.Enabled = True
        End If


    End Sub

    Private Sub frm_Info_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing

        ' OK and any other non-Cancel result run the validation below.
        If Me.DialogResult <> DialogResult.Cancel Then

            ' WaitCursor aktivieren
            Cursor.Current = Cursors.WaitCursor

            If (dtvLicenseKey.Items("dtvtxtLicenseKey").Text <> "") Then

                'LicenseKey vorhanden
                License.UnRegister()

                If Not License.Register(dtvLicenseKey.Items("dtvtxtLicenseKey").Text) Then
                    ' Falscher Lizenzkey
                    MessageBox.Show(clsLang.getMessage("msgErr_WrongLicense"), _
                                    clsLang.getMessage("msgCapt_Error"), MessageBoxButtons.OK, _
                                    MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)

                    ' Setting Cancel keeps the form open after a rejected key.
                    e.Cancel = True

                    dtvLicenseKey.Items("dtvtxtLicenseKey").SetFocus()

                    ' Selects the whole key text so the user can overwrite it directly.
                    CType(dtvLicenseKey.Items("dtvtxtLicenseKey"), ItemTextBox).SelectionStart = 0
                    CType(dtvLicenseKey.Items("dtvtxtLicenseKey"), ItemTextBox).SelectionLength = dtvLicenseKey.Items("dtvtxtLicenseKey").Text.Length
                Else
                    If sipMain.Enabled Then
                        sipMain.Enabled = False
                    End If
                    'Lizens key check OK...
                End If
            Else
                ' Kein LicenseKey eingegeben
                If Not License.REGISTERED Then
                    MessageBox.Show(clsLang.getMessage("msgErr_NoLicenseKey"), _
                                    clsLang.getMessage("msgCapt_Error"), MessageBoxButtons.OK, _
                                    MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)


                    dtvLicenseKey.Items("dtvtxtLicenseKey").SetFocus()

                    e.Cancel = True
                End If
            End If

            ' WaitCursor deaktivieren
            Cursor.Current = Cursors.Default
        Else
            If sipMain.enabled Then sipMain.enabled = False

        End If

    End Sub

    Private Sub mnuCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCancel.Click

        Me.DialogResult = DialogResult.Cancel

    End Sub

    Private Sub mnuOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuOK.Click

        Me.DialogResult = DialogResult.OK

    End Sub

    Private Sub frm_Info_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize

        ' Portrait shows the logo; every other screen mode hides it to save space.
        Select Case GetScreenMode(Me)
            Case SizeMode.Portrait
                pbxLogo.Visible = True
            Case Else
                pbxLogo.Visible = False
        End Select
    End Sub
End Class
