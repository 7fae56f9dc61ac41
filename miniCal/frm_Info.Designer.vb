<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm_Info
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer
    Private mnuMain As System.Windows.Forms.MainMenu

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim ItemTextBox1 As Resco.Controls.DetailView.ItemTextBox = New Resco.Controls.DetailView.ItemTextBox
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frm_Info))
        Me.mnuMain = New System.Windows.Forms.MainMenu
        Me.mnuCancel = New System.Windows.Forms.MenuItem
        Me.mnuOK = New System.Windows.Forms.MenuItem
        Me.lblLicenseInfo = New System.Windows.Forms.Label
        Me.lblOwnerName = New System.Windows.Forms.Label
        Me.dtvLicenseKey = New Resco.Controls.DetailView.DetailView
        Me.HR_Back = New System.Windows.Forms.Panel
        Me.lblProductName = New System.Windows.Forms.Label
        Me.lblVersNr = New System.Windows.Forms.Label
        Me.pbxLogo = New System.Windows.Forms.PictureBox
        Me.sipMain = New Microsoft.WindowsCE.Forms.InputPanel
        Me.SuspendLayout()
        '
        'mnuMain
        '
        Me.mnuMain.MenuItems.Add(Me.mnuCancel)
        Me.mnuMain.MenuItems.Add(Me.mnuOK)
        '
        'mnuCancel
        '
        Me.mnuCancel.Text = "mnuCancel"
        '
        'mnuOK
        '
        Me.mnuOK.Text = "mnuOK"
        '
        'lblLicenseInfo
        '
        Me.lblLicenseInfo.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblLicenseInfo.Location = New System.Drawing.Point(8, 0)
        Me.lblLicenseInfo.Name = "lblLicenseInfo"
        Me.lblLicenseInfo.Size = New System.Drawing.Size(224, 56)
        Me.lblLicenseInfo.Text = "lblRegister"
        '
        'lblOwnerName
        '
        Me.lblOwnerName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblOwnerName.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lblOwnerName.Location = New System.Drawing.Point(8, 59)
        Me.lblOwnerName.Name = "lblOwnerName"
        Me.lblOwnerName.Size = New System.Drawing.Size(224, 20)
        Me.lblOwnerName.Text = "lblOwner"
        Me.lblOwnerName.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'dtvLicenseKey
        '
        Me.dtvLicenseKey.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dtvLicenseKey.ForeColor = System.Drawing.SystemColors.ControlText
        ItemTextBox1.Label = "lblLicenseKey"
        ItemTextBox1.LabelFont = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        ItemTextBox1.Name = "dtvtxtLicenseKey"
        ItemTextBox1.TextFont = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.dtvLicenseKey.Items.Add(ItemTextBox1)
        Me.dtvLicenseKey.LabelWidth = 108
        Me.dtvLicenseKey.Location = New System.Drawing.Point(0, 86)
        Me.dtvLicenseKey.Name = "dtvLicenseKey"
        Me.dtvLicenseKey.Size = New System.Drawing.Size(240, 18)
        Me.dtvLicenseKey.TabIndex = 2
        '
        'HR_Back
        '
        Me.HR_Back.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.HR_Back.BackColor = System.Drawing.Color.Red
        Me.HR_Back.Location = New System.Drawing.Point(8, 112)
        Me.HR_Back.Name = "HR_Back"
        Me.HR_Back.Size = New System.Drawing.Size(224, 2)
        '
        'lblProductName
        '
        Me.lblProductName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblProductName.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lblProductName.Location = New System.Drawing.Point(8, 120)
        Me.lblProductName.Name = "lblProductName"
        Me.lblProductName.Size = New System.Drawing.Size(224, 20)
        Me.lblProductName.Text = "cylaRia - miniCal"
        Me.lblProductName.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblVersNr
        '
        Me.lblVersNr.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblVersNr.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lblVersNr.Location = New System.Drawing.Point(16, 248)
        Me.lblVersNr.Name = "lblVersNr"
        Me.lblVersNr.Size = New System.Drawing.Size(208, 20)
        Me.lblVersNr.Text = "lblVersNr"
        Me.lblVersNr.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'pbxLogo
        '
        Me.pbxLogo.Image = CType(resources.GetObject("pbxLogo.Image"), System.Drawing.Image)
        Me.pbxLogo.Location = New System.Drawing.Point(14, 144)
        Me.pbxLogo.Name = "pbxLogo"
        Me.pbxLogo.Size = New System.Drawing.Size(216, 104)
        Me.pbxLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        '
        'frm_Info
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.AutoScroll = True
        Me.ClientSize = New System.Drawing.Size(240, 268)
        Me.Controls.Add(Me.pbxLogo)
        Me.Controls.Add(Me.lblVersNr)
        Me.Controls.Add(Me.lblProductName)
        Me.Controls.Add(Me.HR_Back)
        Me.Controls.Add(Me.dtvLicenseKey)
        Me.Controls.Add(Me.lblOwnerName)
        Me.Controls.Add(Me.lblLicenseInfo)
        Me.Menu = Me.mnuMain
        Me.MinimizeBox = False
        Me.Name = "frm_Info"
        Me.Text = "miniCal"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents mnuCancel As System.Windows.Forms.MenuItem
    Friend WithEvents mnuOK As System.Windows.Forms.MenuItem
    Friend WithEvents lblLicenseInfo As System.Windows.Forms.Label
    Friend WithEvents lblOwnerName As System.Windows.Forms.Label
    Friend WithEvents dtvLicenseKey As Resco.Controls.DetailView.DetailView
    Friend WithEvents HR_Back As System.Windows.Forms.Panel
    Friend WithEvents lblProductName As System.Windows.Forms.Label
    Friend WithEvents lblVersNr As System.Windows.Forms.Label
    Friend WithEvents pbxLogo As System.Windows.Forms.PictureBox
    Friend WithEvents sipMain As Microsoft.WindowsCE.Forms.InputPanel
End Class
