' Sets up the main form's colors, captions, menu and categories in PreLoad, and renews the
' PocketOutlook session each time the form is activated. PreLoad then marks the current calendar
' type's button. On a first run it shows the help and settings dialogs. When unregistered it shows
' the shareware notice. Only its last step sets evActiveEnabled, so Activated replaces PO only
' after PreLoad has completed.
Partial Public Class frm_Main
    Inherits System.Windows.Forms.Form

    Private Sub frm_Main_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        ' Until PreLoad sets this flag, activations, including those caused by its own dialogs,
        ' leave the existing session untouched.
        If evActiveEnabled = True Then
            PO.Dispose()
            PO = New InTheHand.WindowsMobile.PocketOutlook.OutlookSession
        End If
    End Sub

    Private Sub frm_Main_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
    End Sub

    Public Sub PreLoad()

        License = New cylaRia.dev.License("cylaRia", "miniCal", barrRPN)

        SetColors()

        SetCaptions()

        BuildMenu()

        ' swLoaded and the first category selection are set only when LoadCategories reports
        ' success.
        If LoadCategories("") Then
            swLoaded = True
            CType(dvCategories.Items(0), Resco.Controls.DetailView.ItemComboBox).SelectedIndex = 0
        End If

        ''SETUP OF THE MENU-BUTTON

        If currType = CalTypes.Appointment Then
            ' FixedSingle marks the active type's button and Fixed3D the other, so exactly one of
            ' cmdApp and cmdTask looks selected.
            cmdApp.BorderStyle = BorderStyle.FixedSingle
            cmdTask.BorderStyle = BorderStyle.Fixed3D
        Else
            cmdApp.BorderStyle = BorderStyle.Fixed3D
            cmdTask.BorderStyle = BorderStyle.FixedSingle
        End If

        If swFirstRun Then
            Dim frmHelp As New frm_Help("#anchMainScreen")

            ' Settings open only if help closes with OK, and the menu is rebuilt only when
            ' settings close with OK.
            If frmHelp.ShowDialog() = Windows.Forms.DialogResult.OK Then
                Dim frm As New frm_Settings

                If frm.ShowDialog() = Windows.Forms.DialogResult.OK Then
                    BuildMenu()
                End If
                frm.Dispose()
            End If
            frmHelp.Dispose()
        End If

        If Not License.REGISTERED Then
            License.UnRegister()
            MessageBox.Show(clsLang.getMessage("msgInf_Shareware"), clsLang.getMessage("msgCapt_Info"))
        End If

        evActiveEnabled = True
    End Sub

    Private Sub SetColors()
        BackColor = colors.BackColor
        advData.BackColor = colors.TabBackColor
        advData.GridColor = colors.TabSelColor

        ' Template 0 takes the header color, while templates 1 to 8 alternate between the
        ' background and selection colors.
        advData.Templates(0).BackColor = colors.TabHeadColor

        advData.Templates(1).BackColor = colors.TabBackColor
        advData.Templates(2).BackColor = colors.TabSelColor

        advData.Templates(3).BackColor = colors.TabBackColor
        advData.Templates(4).BackColor = colors.TabSelColor

        advData.Templates(5).BackColor = colors.TabBackColor
        advData.Templates(6).BackColor = colors.TabSelColor

        advData.Templates(7).BackColor = colors.TabBackColor
        advData.Templates(8).BackColor = colors.TabSelColor

        pnlMenu.BackColor = colors.MenuBackColor

        cmdToday.BackColor = colors.ButtonColor
        cmdMonthDown.BackColor = colors.ButtonColor
        cmdMonth.BackColor = colors.ButtonColor
        cmdMonthUp.BackColor = colors.ButtonColor
        cmdNew.BackColor = colors.ButtonColor
        cmdApp.BackColor = colors.ButtonColor
        cmdTask.BackColor = colors.ButtonColor

        dvCategories.BackColor = colors.ButtonColor
    End Sub

    Private Sub SetCaptions()
        cmdToday.Text = clsLang.getMessage("lbl_Today")
        ' The MMMM pattern gives the full month name, so a dtToday in March shows March.
        cmdMonth.Text = Format(dtToday, "MMMM")
    End Sub

End Class
