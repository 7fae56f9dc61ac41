<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm_Main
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

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frm_Main))
        Dim RowTemplate1 As Resco.Controls.AdvancedList.RowTemplate = New Resco.Controls.AdvancedList.RowTemplate
        Dim TextCell1 As Resco.Controls.AdvancedList.TextCell = New Resco.Controls.AdvancedList.TextCell
        Dim TextCell2 As Resco.Controls.AdvancedList.TextCell = New Resco.Controls.AdvancedList.TextCell
        Dim TextCell3 As Resco.Controls.AdvancedList.TextCell = New Resco.Controls.AdvancedList.TextCell
        Dim TextCell4 As Resco.Controls.AdvancedList.TextCell = New Resco.Controls.AdvancedList.TextCell
        Dim TextCell5 As Resco.Controls.AdvancedList.TextCell = New Resco.Controls.AdvancedList.TextCell
        Dim TextCell6 As Resco.Controls.AdvancedList.TextCell = New Resco.Controls.AdvancedList.TextCell
        Dim RowTemplate2 As Resco.Controls.AdvancedList.RowTemplate = New Resco.Controls.AdvancedList.RowTemplate
        Dim Cell1 As Resco.Controls.AdvancedList.Cell = New Resco.Controls.AdvancedList.Cell
        Dim Cell2 As Resco.Controls.AdvancedList.Cell = New Resco.Controls.AdvancedList.Cell
        Dim Cell3 As Resco.Controls.AdvancedList.Cell = New Resco.Controls.AdvancedList.Cell
        Dim Cell4 As Resco.Controls.AdvancedList.Cell = New Resco.Controls.AdvancedList.Cell
        Dim Cell5 As Resco.Controls.AdvancedList.Cell = New Resco.Controls.AdvancedList.Cell
        Dim Cell6 As Resco.Controls.AdvancedList.Cell = New Resco.Controls.AdvancedList.Cell
        Dim ItemLink1 As Resco.Controls.DetailView.ItemLink = New Resco.Controls.DetailView.ItemLink
        Dim ItemLink2 As Resco.Controls.DetailView.ItemLink = New Resco.Controls.DetailView.ItemLink
        Dim ItemLink3 As Resco.Controls.DetailView.ItemLink = New Resco.Controls.DetailView.ItemLink
        Dim ItemLink4 As Resco.Controls.DetailView.ItemLink = New Resco.Controls.DetailView.ItemLink
        Dim ItemLink5 As Resco.Controls.DetailView.ItemLink = New Resco.Controls.DetailView.ItemLink
        Dim ItemLink6 As Resco.Controls.DetailView.ItemLink = New Resco.Controls.DetailView.ItemLink
        Dim RowTemplate3 As Resco.Controls.AdvancedList.RowTemplate = New Resco.Controls.AdvancedList.RowTemplate
        Dim TextCell7 As Resco.Controls.AdvancedList.TextCell = New Resco.Controls.AdvancedList.TextCell
        Dim RowTemplate4 As Resco.Controls.AdvancedList.RowTemplate = New Resco.Controls.AdvancedList.RowTemplate
        Dim TextCell8 As Resco.Controls.AdvancedList.TextCell = New Resco.Controls.AdvancedList.TextCell
        Dim RowTemplate5 As Resco.Controls.AdvancedList.RowTemplate = New Resco.Controls.AdvancedList.RowTemplate
        Dim TextCell9 As Resco.Controls.AdvancedList.TextCell = New Resco.Controls.AdvancedList.TextCell
        Dim RowTemplate6 As Resco.Controls.AdvancedList.RowTemplate = New Resco.Controls.AdvancedList.RowTemplate
        Dim ImageCell1 As Resco.Controls.AdvancedList.ImageCell = New Resco.Controls.AdvancedList.ImageCell
        Dim TextCell10 As Resco.Controls.AdvancedList.TextCell = New Resco.Controls.AdvancedList.TextCell
        Me.imgAdv = New System.Windows.Forms.ImageList
        Me.advColors = New Resco.Controls.AdvancedList.AdvancedList
        Me.pnlChoose = New System.Windows.Forms.Panel
        Me.cmdChooseBack = New OpenNETCF.Windows.Forms.Button2
        Me.cmdChooseOK = New OpenNETCF.Windows.Forms.Button2
        Me.cmdSave = New OpenNETCF.Windows.Forms.Button2
        Me.cmdCancel = New OpenNETCF.Windows.Forms.Button2
        Me.dviewColor = New Resco.Controls.DetailView.DetailView
        Me.cmdStyle = New OpenNETCF.Windows.Forms.Button2
        Me.pnlHeader = New System.Windows.Forms.Panel
        Me.lblHeader = New System.Windows.Forms.Label
        Me.Sample_BackColor = New System.Windows.Forms.Panel
        Me.Sample_But = New OpenNETCF.Windows.Forms.Button2
        Me.Sample_Adv = New Resco.Controls.AdvancedList.AdvancedList
        Me.Sample_Menu = New System.Windows.Forms.Panel
        Me.Sample_Menu_lbl = New System.Windows.Forms.Label
        Me.advStyles = New Resco.Controls.AdvancedList.AdvancedList
        Me.pnlChoose.SuspendLayout()
        Me.pnlHeader.SuspendLayout()
        Me.Sample_BackColor.SuspendLayout()
        Me.Sample_Menu.SuspendLayout()
        Me.SuspendLayout()
        '
        'imgAdv
        '
        Me.imgAdv.ImageSize = New System.Drawing.Size(24, 24)
        Me.imgAdv.Images.Clear()
        Me.imgAdv.Images.Add(CType(resources.GetObject("resource"), System.Drawing.Image))
        '
        'advColors
        '
        Me.advColors.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.advColors.Location = New System.Drawing.Point(0, 0)
        Me.advColors.Name = "advColors"
        Me.advColors.SelectionMode = CType(2, Resco.Controls.AdvancedList.SelectionMode)
        Me.advColors.Size = New System.Drawing.Size(240, 98)
        Me.advColors.TabIndex = 0
        TextCell1.Border = CType(3, Resco.Controls.AdvancedList.BorderType)
        TextCell1.Bounds = New System.Drawing.Rectangle(0, 0, 38, 32)
        TextCell2.Border = CType(3, Resco.Controls.AdvancedList.BorderType)
        TextCell2.Bounds = New System.Drawing.Rectangle(38, 0, 38, 32)
        TextCell3.Border = CType(3, Resco.Controls.AdvancedList.BorderType)
        TextCell3.Bounds = New System.Drawing.Rectangle(76, 0, 38, 32)
        TextCell4.Border = CType(3, Resco.Controls.AdvancedList.BorderType)
        TextCell4.Bounds = New System.Drawing.Rectangle(114, 0, 38, 32)
        TextCell5.Border = CType(3, Resco.Controls.AdvancedList.BorderType)
        TextCell5.Bounds = New System.Drawing.Rectangle(152, 0, 38, 32)
        TextCell6.Border = CType(3, Resco.Controls.AdvancedList.BorderType)
        TextCell6.Bounds = New System.Drawing.Rectangle(190, 0, -1, 32)
        RowTemplate1.CellTemplates.Add(TextCell1)
        RowTemplate1.CellTemplates.Add(TextCell2)
        RowTemplate1.CellTemplates.Add(TextCell3)
        RowTemplate1.CellTemplates.Add(TextCell4)
        RowTemplate1.CellTemplates.Add(TextCell5)
        RowTemplate1.CellTemplates.Add(TextCell6)
        RowTemplate1.Height = 32
        RowTemplate1.Name = "tmplBasic"
        Cell1.Border = CType(3, Resco.Controls.AdvancedList.BorderType)
        Cell1.Bounds = New System.Drawing.Rectangle(0, 0, 51, 32)
        Cell2.Border = CType(3, Resco.Controls.AdvancedList.BorderType)
        Cell2.Bounds = New System.Drawing.Rectangle(51, 0, 51, 32)
        Cell3.Border = CType(3, Resco.Controls.AdvancedList.BorderType)
        Cell3.Bounds = New System.Drawing.Rectangle(102, 0, 51, 32)
        Cell4.Border = CType(3, Resco.Controls.AdvancedList.BorderType)
        Cell4.Bounds = New System.Drawing.Rectangle(153, 0, 51, 32)
        Cell5.Border = CType(3, Resco.Controls.AdvancedList.BorderType)
        Cell5.Bounds = New System.Drawing.Rectangle(204, 0, 51, 32)
        Cell6.Border = CType(3, Resco.Controls.AdvancedList.BorderType)
        Cell6.Bounds = New System.Drawing.Rectangle(255, 0, -1, 32)
        RowTemplate2.CellTemplates.Add(Cell1)
        RowTemplate2.CellTemplates.Add(Cell2)
        RowTemplate2.CellTemplates.Add(Cell3)
        RowTemplate2.CellTemplates.Add(Cell4)
        RowTemplate2.CellTemplates.Add(Cell5)
        RowTemplate2.CellTemplates.Add(Cell6)
        RowTemplate2.Height = 32
        RowTemplate2.Name = "tmplLand"
        Me.advColors.Templates.Add(RowTemplate1)
        Me.advColors.Templates.Add(RowTemplate2)
        '
        'pnlChoose
        '
        Me.pnlChoose.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlChoose.Controls.Add(Me.cmdChooseBack)
        Me.pnlChoose.Controls.Add(Me.cmdChooseOK)
        Me.pnlChoose.Controls.Add(Me.advColors)
        Me.pnlChoose.Location = New System.Drawing.Point(0, -11)
        Me.pnlChoose.Name = "pnlChoose"
        Me.pnlChoose.Size = New System.Drawing.Size(240, 134)
        Me.pnlChoose.Visible = False
        '
        'cmdChooseBack
        '
        Me.cmdChooseBack.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdChooseBack.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.cmdChooseBack.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.cmdChooseBack.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdChooseBack.Image = CType(resources.GetObject("cmdChooseBack.Image"), System.Drawing.Image)
        Me.cmdChooseBack.ImageAlign = OpenNETCF.Drawing.ContentAlignment2.MiddleRight
        Me.cmdChooseBack.ImageIndex = -1
        Me.cmdChooseBack.ImageList = Nothing
        Me.cmdChooseBack.Location = New System.Drawing.Point(124, 102)
        Me.cmdChooseBack.Name = "cmdChooseBack"
        Me.cmdChooseBack.Size = New System.Drawing.Size(113, 29)
        Me.cmdChooseBack.TabIndex = 2
        Me.cmdChooseBack.Text = "cmdBack"
        '
        'cmdChooseOK
        '
        Me.cmdChooseOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdChooseOK.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.cmdChooseOK.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.cmdChooseOK.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdChooseOK.Image = CType(resources.GetObject("cmdChooseOK.Image"), System.Drawing.Image)
        Me.cmdChooseOK.ImageAlign = OpenNETCF.Drawing.ContentAlignment2.MiddleLeft
        Me.cmdChooseOK.ImageIndex = -1
        Me.cmdChooseOK.ImageList = Nothing
        Me.cmdChooseOK.Location = New System.Drawing.Point(3, 102)
        Me.cmdChooseOK.Name = "cmdChooseOK"
        Me.cmdChooseOK.Size = New System.Drawing.Size(113, 29)
        Me.cmdChooseOK.TabIndex = 1
        Me.cmdChooseOK.Text = "cmdOK"
        '
        'cmdSave
        '
        Me.cmdSave.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdSave.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.cmdSave.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.cmdSave.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdSave.Image = CType(resources.GetObject("cmdSave.Image"), System.Drawing.Image)
        Me.cmdSave.ImageAlign = OpenNETCF.Drawing.ContentAlignment2.MiddleLeft
        Me.cmdSave.ImageIndex = -1
        Me.cmdSave.ImageList = Nothing
        Me.cmdSave.Location = New System.Drawing.Point(79, 288)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(83, 29)
        Me.cmdSave.TabIndex = 2
        Me.cmdSave.Text = "cmdSave"
        '
        'cmdCancel
        '
        Me.cmdCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdCancel.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.cmdCancel.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.cmdCancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdCancel.Image = CType(resources.GetObject("cmdCancel.Image"), System.Drawing.Image)
        Me.cmdCancel.ImageAlign = OpenNETCF.Drawing.ContentAlignment2.MiddleRight
        Me.cmdCancel.ImageIndex = -1
        Me.cmdCancel.ImageList = Nothing
        Me.cmdCancel.Location = New System.Drawing.Point(164, 288)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(76, 29)
        Me.cmdCancel.TabIndex = 3
        Me.cmdCancel.Text = "cmdCancel"
        '
        'dviewColor
        '
        Me.dviewColor.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dviewColor.ForeColor = System.Drawing.SystemColors.ControlText
        ItemLink1.LabelAlignment = System.Windows.Forms.HorizontalAlignment.Left
        ItemLink1.LabelFont = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular)
        ItemLink1.Name = "BackColor"
        ItemLink1.Text = "BackColor"
        ItemLink2.LabelFont = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular)
        ItemLink2.Name = "TabBackColor"
        ItemLink2.Text = "TabBackColor"
        ItemLink3.LabelFont = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular)
        ItemLink3.Name = "TabHeadColor"
        ItemLink3.Text = "TabHeadColor"
        ItemLink4.LabelFont = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular)
        ItemLink4.Name = "TabSelColor"
        ItemLink4.Text = "TabSelColor"
        ItemLink5.LabelFont = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular)
        ItemLink5.Name = "MenuBackColor"
        ItemLink5.Text = "MenuBackColor"
        ItemLink6.LabelFont = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular)
        ItemLink6.Name = "ButtonColor"
        ItemLink6.Text = "ButtonColor"
        Me.dviewColor.Items.Add(ItemLink1)
        Me.dviewColor.Items.Add(ItemLink2)
        Me.dviewColor.Items.Add(ItemLink3)
        Me.dviewColor.Items.Add(ItemLink4)
        Me.dviewColor.Items.Add(ItemLink5)
        Me.dviewColor.Items.Add(ItemLink6)
        Me.dviewColor.LabelWidth = 0
        Me.dviewColor.Location = New System.Drawing.Point(0, 30)
        Me.dviewColor.Name = "dviewColor"
        Me.dviewColor.Size = New System.Drawing.Size(240, 102)
        Me.dviewColor.TabIndex = 6
        '
        'cmdStyle
        '
        Me.cmdStyle.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdStyle.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.cmdStyle.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.cmdStyle.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdStyle.Image = CType(resources.GetObject("cmdStyle.Image"), System.Drawing.Image)
        Me.cmdStyle.ImageAlign = OpenNETCF.Drawing.ContentAlignment2.MiddleLeft
        Me.cmdStyle.ImageIndex = -1
        Me.cmdStyle.ImageList = Nothing
        Me.cmdStyle.Location = New System.Drawing.Point(0, 288)
        Me.cmdStyle.Name = "cmdStyle"
        Me.cmdStyle.Size = New System.Drawing.Size(76, 29)
        Me.cmdStyle.TabIndex = 8
        Me.cmdStyle.Text = "cmdStyle"
        '
        'pnlHeader
        '
        Me.pnlHeader.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlHeader.Controls.Add(Me.lblHeader)
        Me.pnlHeader.Location = New System.Drawing.Point(0, 0)
        Me.pnlHeader.Name = "pnlHeader"
        Me.pnlHeader.Size = New System.Drawing.Size(240, 26)
        '
        'lblHeader
        '
        Me.lblHeader.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblHeader.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.lblHeader.Location = New System.Drawing.Point(3, 4)
        Me.lblHeader.Name = "lblHeader"
        Me.lblHeader.Size = New System.Drawing.Size(234, 20)
        Me.lblHeader.Text = "lblHead"
        Me.lblHeader.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Sample_BackColor
        '
        Me.Sample_BackColor.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Sample_BackColor.Controls.Add(Me.Sample_But)
        Me.Sample_BackColor.Controls.Add(Me.Sample_Adv)
        Me.Sample_BackColor.Controls.Add(Me.Sample_Menu)
        Me.Sample_BackColor.Location = New System.Drawing.Point(0, 131)
        Me.Sample_BackColor.Name = "Sample_BackColor"
        Me.Sample_BackColor.Size = New System.Drawing.Size(240, 155)
        '
        'Sample_But
        '
        Me.Sample_But.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Sample_But.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Sample_But.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Sample_But.ImageIndex = -1
        Me.Sample_But.ImageList = Nothing
        Me.Sample_But.Location = New System.Drawing.Point(165, 129)
        Me.Sample_But.Name = "Sample_But"
        Me.Sample_But.Size = New System.Drawing.Size(75, 24)
        Me.Sample_But.TabIndex = 0
        Me.Sample_But.Text = "Button"
        '
        'Sample_Adv
        '
        Me.Sample_Adv.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Sample_Adv.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Sample_Adv.Location = New System.Drawing.Point(3, 25)
        Me.Sample_Adv.Name = "Sample_Adv"
        Me.Sample_Adv.Size = New System.Drawing.Size(158, 128)
        Me.Sample_Adv.TabIndex = 2
        TextCell7.Bounds = New System.Drawing.Rectangle(0, 0, -1, 16)
        RowTemplate3.CellTemplates.Add(TextCell7)
        RowTemplate3.Name = "Header"
        TextCell8.Bounds = New System.Drawing.Rectangle(0, 0, -1, 16)
        RowTemplate4.CellTemplates.Add(TextCell8)
        RowTemplate4.Name = "Normal"
        TextCell9.Bounds = New System.Drawing.Rectangle(0, 0, -1, 16)
        RowTemplate5.CellTemplates.Add(TextCell9)
        RowTemplate5.Name = "Selected"
        Me.Sample_Adv.Templates.Add(RowTemplate3)
        Me.Sample_Adv.Templates.Add(RowTemplate4)
        Me.Sample_Adv.Templates.Add(RowTemplate5)
        '
        'Sample_Menu
        '
        Me.Sample_Menu.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Sample_Menu.Controls.Add(Me.Sample_Menu_lbl)
        Me.Sample_Menu.Location = New System.Drawing.Point(3, 3)
        Me.Sample_Menu.Name = "Sample_Menu"
        Me.Sample_Menu.Size = New System.Drawing.Size(234, 20)
        '
        'Sample_Menu_lbl
        '
        Me.Sample_Menu_lbl.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Sample_Menu_lbl.Location = New System.Drawing.Point(7, 5)
        Me.Sample_Menu_lbl.Name = "Sample_Menu_lbl"
        Me.Sample_Menu_lbl.Size = New System.Drawing.Size(224, 23)
        '
        'advStyles
        '
        Me.advStyles.BackColor = System.Drawing.Color.White
        Me.advStyles.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.advStyles.Location = New System.Drawing.Point(68, 200)
        Me.advStyles.Name = "advStyles"
        Me.advStyles.ScrollbarWidth = 1
        Me.advStyles.SelectionMode = CType(2, Resco.Controls.AdvancedList.SelectionMode)
        Me.advStyles.Size = New System.Drawing.Size(138, 99)
        Me.advStyles.TabIndex = 4
        ImageCell1.AutoTransparent = True
        ImageCell1.Border = CType(3, Resco.Controls.AdvancedList.BorderType)
        ImageCell1.Bounds = New System.Drawing.Rectangle(0, 0, 24, 24)
        ImageCell1.CellSource.ConstantData = "0"
        ImageCell1.ImageIndex = 0
        ImageCell1.ImageList = Me.imgAdv
        TextCell10.Alignment = CType(2, Resco.Controls.AdvancedList.Alignment)
        TextCell10.Bounds = New System.Drawing.Rectangle(24, 0, -1, 24)
        RowTemplate6.CellTemplates.Add(ImageCell1)
        RowTemplate6.CellTemplates.Add(TextCell10)
        RowTemplate6.Height = 24
        Me.advStyles.Templates.Add(RowTemplate6)
        Me.advStyles.Visible = False
        '
        'frm_Main
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.AutoScroll = True
        Me.ClientSize = New System.Drawing.Size(240, 320)
        Me.Controls.Add(Me.advStyles)
        Me.Controls.Add(Me.pnlChoose)
        Me.Controls.Add(Me.Sample_BackColor)
        Me.Controls.Add(Me.cmdStyle)
        Me.Controls.Add(Me.dviewColor)
        Me.Controls.Add(Me.pnlHeader)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdSave)
        Me.Location = New System.Drawing.Point(0, 0)
        Me.Name = "frm_Main"
        Me.Text = "Form1"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.pnlChoose.ResumeLayout(False)
        Me.pnlHeader.ResumeLayout(False)
        Me.Sample_BackColor.ResumeLayout(False)
        Me.Sample_Menu.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents advColors As Resco.Controls.AdvancedList.AdvancedList
    Friend WithEvents pnlChoose As System.Windows.Forms.Panel
    Friend WithEvents cmdChooseOK As OpenNETCF.Windows.Forms.Button2
    Friend WithEvents cmdChooseBack As OpenNETCF.Windows.Forms.Button2
    Friend WithEvents cmdSave As OpenNETCF.Windows.Forms.Button2
    Friend WithEvents cmdCancel As OpenNETCF.Windows.Forms.Button2
    Friend WithEvents dviewColor As Resco.Controls.DetailView.DetailView
    Friend WithEvents cmdStyle As OpenNETCF.Windows.Forms.Button2
    Friend WithEvents pnlHeader As System.Windows.Forms.Panel
    Friend WithEvents lblHeader As System.Windows.Forms.Label

    Friend WithEvents Sample_BackColor As System.Windows.Forms.Panel
    Friend WithEvents Sample_But As OpenNETCF.Windows.Forms.Button2
    Friend WithEvents Sample_Menu As System.Windows.Forms.Panel
    Friend WithEvents Sample_Menu_lbl As System.Windows.Forms.Label
    Friend WithEvents Sample_Adv As Resco.Controls.AdvancedList.AdvancedList
    Friend WithEvents advStyles As Resco.Controls.AdvancedList.AdvancedList
    Friend WithEvents imgAdv As System.Windows.Forms.ImageList
End Class
