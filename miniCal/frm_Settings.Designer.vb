<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frm_Settings
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim ItemComboBox1 As Resco.Controls.DetailView.ItemComboBox = New Resco.Controls.DetailView.ItemComboBox
        Dim ItemTextBox1 As Resco.Controls.DetailView.ItemTextBox = New Resco.Controls.DetailView.ItemTextBox
        Dim ItemComboBox2 As Resco.Controls.DetailView.ItemComboBox = New Resco.Controls.DetailView.ItemComboBox
        Me.mainMenu1 = New System.Windows.Forms.MainMenu
        Me.mnuCancel = New System.Windows.Forms.MenuItem
        Me.mnuSave = New System.Windows.Forms.MenuItem
        Me.detVSettings = New Resco.Controls.DetailView.DetailView
        Me.lblHeader = New System.Windows.Forms.Label
        Me.pnlHeader = New System.Windows.Forms.Panel
        Me.pnlHeader.SuspendLayout()
        Me.SuspendLayout()
        '
        'mainMenu1
        '
        Me.mainMenu1.MenuItems.Add(Me.mnuCancel)
        Me.mainMenu1.MenuItems.Add(Me.mnuSave)
        '
        'mnuCancel
        '
        Me.mnuCancel.Text = "mnCancel"
        '
        'mnuSave
        '
        Me.mnuSave.Text = "mnSave"
        '
        'detVSettings
        '
        Me.detVSettings.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.detVSettings.ForeColor = System.Drawing.SystemColors.ControlText
        ItemComboBox1.DropDownStyle = Resco.Controls.DetailView.RescoComboBoxStyle.DropDownList
        ItemComboBox1.Label = "mnuStyle"
        ItemComboBox1.LabelFont = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular)
        ItemComboBox1.Name = "cbxMenuStyle"
        ItemComboBox1.StringData = New String(-1) {}
        ItemTextBox1.Height = 4
        ItemTextBox1.ItemBorder = Resco.Controls.DetailView.ItemBorder.None
        ItemComboBox2.DropDownStyle = Resco.Controls.DetailView.RescoComboBoxStyle.DropDownList
        ItemComboBox2.Label = "mnuSound"
        ItemComboBox2.LabelFont = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular)
        ItemComboBox2.Name = "cbxMenuSound"
        ItemComboBox2.StringData = New String(-1) {}
        Me.detVSettings.Items.Add(ItemComboBox1)
        Me.detVSettings.Items.Add(ItemTextBox1)
        Me.detVSettings.Items.Add(ItemComboBox2)
        Me.detVSettings.LabelWidth = 95
        Me.detVSettings.Location = New System.Drawing.Point(0, 28)
        Me.detVSettings.Name = "detVSettings"
        Me.detVSettings.Size = New System.Drawing.Size(240, 84)
        Me.detVSettings.TabIndex = 0
        '
        'lblHeader
        '
        Me.lblHeader.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblHeader.BackColor = System.Drawing.Color.Red
        Me.lblHeader.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lblHeader.Location = New System.Drawing.Point(0, 4)
        Me.lblHeader.Name = "lblHeader"
        Me.lblHeader.Size = New System.Drawing.Size(240, 16)
        Me.lblHeader.Text = "lblSettingHeader"
        Me.lblHeader.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'pnlHeader
        '
        Me.pnlHeader.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlHeader.BackColor = System.Drawing.Color.Red
        Me.pnlHeader.Controls.Add(Me.lblHeader)
        Me.pnlHeader.Location = New System.Drawing.Point(0, 0)
        Me.pnlHeader.Name = "pnlHeader"
        Me.pnlHeader.Size = New System.Drawing.Size(240, 24)
        '
        'frm_Settings
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.AutoScroll = True
        Me.ClientSize = New System.Drawing.Size(240, 268)
        Me.Controls.Add(Me.pnlHeader)
        Me.Controls.Add(Me.detVSettings)
        Me.Menu = Me.mainMenu1
        Me.MinimizeBox = False
        Me.Name = "frm_Settings"
        Me.Text = "miniCal"
        Me.pnlHeader.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Private mainMenu1 As System.Windows.Forms.MainMenu
    Friend WithEvents mnuCancel As System.Windows.Forms.MenuItem
    Friend WithEvents mnuSave As System.Windows.Forms.MenuItem
    Friend WithEvents detVSettings As Resco.Controls.DetailView.DetailView
    Friend WithEvents lblHeader As System.Windows.Forms.Label
    Friend WithEvents pnlHeader As System.Windows.Forms.Panel
End Class
