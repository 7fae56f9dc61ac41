Partial Public Class frm_Main
    Inherits System.Windows.Forms.Form

#Region " Vom Windows Form Designer generierter Code "

    'HINWEIS: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.
    'Das Bearbeiten mit dem Code-Editor ist dagegen nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim ResourceManager As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frm_Main))
        Dim TemplSysMenu As Resco.Controls.AdvancedList.RowTemplate = New Resco.Controls.AdvancedList.RowTemplate
        Dim imgCell As Resco.Controls.AdvancedList.ImageCell = New Resco.Controls.AdvancedList.ImageCell
        Dim txtCell As Resco.Controls.AdvancedList.TextCell = New Resco.Controls.AdvancedList.TextCell
        Dim TemplHeader As Resco.Controls.AdvancedList.RowTemplate = New Resco.Controls.AdvancedList.RowTemplate
        Dim txtHeader As Resco.Controls.AdvancedList.TextCell = New Resco.Controls.AdvancedList.TextCell
        Dim TemplApp As Resco.Controls.AdvancedList.RowTemplate = New Resco.Controls.AdvancedList.RowTemplate
        Dim imgExpandApp As Resco.Controls.AdvancedList.ImageCell = New Resco.Controls.AdvancedList.ImageCell
        Dim txtSubjectApp As Resco.Controls.AdvancedList.TextCell = New Resco.Controls.AdvancedList.TextCell
        Dim txtTimeApp As Resco.Controls.AdvancedList.TextCell = New Resco.Controls.AdvancedList.TextCell
        Dim imgEditApp As Resco.Controls.AdvancedList.ImageCell = New Resco.Controls.AdvancedList.ImageCell
        Dim imgDelApp As Resco.Controls.AdvancedList.ImageCell = New Resco.Controls.AdvancedList.ImageCell
        Dim txtLocationApp As Resco.Controls.AdvancedList.TextCell = New Resco.Controls.AdvancedList.TextCell
        Dim txtDurationApp As Resco.Controls.AdvancedList.TextCell = New Resco.Controls.AdvancedList.TextCell
        Dim txtNoteApp As Resco.Controls.AdvancedList.TextCell = New Resco.Controls.AdvancedList.TextCell
        Dim cellItemIDApp As Resco.Controls.AdvancedList.Cell = New Resco.Controls.AdvancedList.Cell
        Dim TemplAppSel As Resco.Controls.AdvancedList.RowTemplate = New Resco.Controls.AdvancedList.RowTemplate
        Dim imgExpandAppSel As Resco.Controls.AdvancedList.ImageCell = New Resco.Controls.AdvancedList.ImageCell
        Dim txtSubjectAppSel As Resco.Controls.AdvancedList.TextCell = New Resco.Controls.AdvancedList.TextCell
        Dim txtTimeAppSel As Resco.Controls.AdvancedList.TextCell = New Resco.Controls.AdvancedList.TextCell
        Dim imgEditAppSel As Resco.Controls.AdvancedList.ImageCell = New Resco.Controls.AdvancedList.ImageCell
        Dim imgDelAppSel As Resco.Controls.AdvancedList.ImageCell = New Resco.Controls.AdvancedList.ImageCell
        Dim txtLocationAppSel As Resco.Controls.AdvancedList.TextCell = New Resco.Controls.AdvancedList.TextCell
        Dim txtDurationAppSel As Resco.Controls.AdvancedList.TextCell = New Resco.Controls.AdvancedList.TextCell
        Dim txtNoteAppSel As Resco.Controls.AdvancedList.TextCell = New Resco.Controls.AdvancedList.TextCell
        Dim cellItemIDAppSel As Resco.Controls.AdvancedList.Cell = New Resco.Controls.AdvancedList.Cell
        Dim SepAppSel As Resco.Controls.AdvancedList.SeparatorCell = New Resco.Controls.AdvancedList.SeparatorCell
        Dim TemplAppLand As Resco.Controls.AdvancedList.RowTemplate = New Resco.Controls.AdvancedList.RowTemplate
        Dim imgExpandAppLand As Resco.Controls.AdvancedList.ImageCell = New Resco.Controls.AdvancedList.ImageCell
        Dim txtSubjectAppLand As Resco.Controls.AdvancedList.TextCell = New Resco.Controls.AdvancedList.TextCell
        Dim txtTimeAppLand As Resco.Controls.AdvancedList.TextCell = New Resco.Controls.AdvancedList.TextCell
        Dim imgEditAppLand As Resco.Controls.AdvancedList.ImageCell = New Resco.Controls.AdvancedList.ImageCell
        Dim imgDelAppLand As Resco.Controls.AdvancedList.ImageCell = New Resco.Controls.AdvancedList.ImageCell
        Dim txtLocationAppLand As Resco.Controls.AdvancedList.TextCell = New Resco.Controls.AdvancedList.TextCell
        Dim txtDurationAppLand As Resco.Controls.AdvancedList.TextCell = New Resco.Controls.AdvancedList.TextCell
        Dim txtNoteAppLand As Resco.Controls.AdvancedList.TextCell = New Resco.Controls.AdvancedList.TextCell
        Dim cellItemIDAppLand As Resco.Controls.AdvancedList.TextCell = New Resco.Controls.AdvancedList.TextCell
        Dim TemplAppLandSel As Resco.Controls.AdvancedList.RowTemplate = New Resco.Controls.AdvancedList.RowTemplate
        Dim imgExpandAppLandSel As Resco.Controls.AdvancedList.ImageCell = New Resco.Controls.AdvancedList.ImageCell
        Dim txtSubjectAppLandSel As Resco.Controls.AdvancedList.TextCell = New Resco.Controls.AdvancedList.TextCell
        Dim txtTimeAppLandSel As Resco.Controls.AdvancedList.TextCell = New Resco.Controls.AdvancedList.TextCell
        Dim imgEditAppLandSel As Resco.Controls.AdvancedList.ImageCell = New Resco.Controls.AdvancedList.ImageCell
        Dim imgDelAppLandSel As Resco.Controls.AdvancedList.ImageCell = New Resco.Controls.AdvancedList.ImageCell
        Dim txtLocationAppLandSel As Resco.Controls.AdvancedList.TextCell = New Resco.Controls.AdvancedList.TextCell
        Dim txtDurationAppLandSel As Resco.Controls.AdvancedList.TextCell = New Resco.Controls.AdvancedList.TextCell
        Dim txtNoteAppLandSel As Resco.Controls.AdvancedList.TextCell = New Resco.Controls.AdvancedList.TextCell
        Dim cellItemIDAppLandSel As Resco.Controls.AdvancedList.TextCell = New Resco.Controls.AdvancedList.TextCell
        Dim SepAppLandSel As Resco.Controls.AdvancedList.SeparatorCell = New Resco.Controls.AdvancedList.SeparatorCell
        Dim TemplTsk As Resco.Controls.AdvancedList.RowTemplate = New Resco.Controls.AdvancedList.RowTemplate
        Dim imgExpandTsk As Resco.Controls.AdvancedList.ImageCell = New Resco.Controls.AdvancedList.ImageCell
        Dim txtSubjectTsk As Resco.Controls.AdvancedList.TextCell = New Resco.Controls.AdvancedList.TextCell
        Dim txtTimeTsk As Resco.Controls.AdvancedList.TextCell = New Resco.Controls.AdvancedList.TextCell
        Dim imgEditTsk As Resco.Controls.AdvancedList.ImageCell = New Resco.Controls.AdvancedList.ImageCell
        Dim imgDelTsk As Resco.Controls.AdvancedList.ImageCell = New Resco.Controls.AdvancedList.ImageCell
        Dim txtLocationTsk As Resco.Controls.AdvancedList.TextCell = New Resco.Controls.AdvancedList.TextCell
        Dim txtDurationTsk As Resco.Controls.AdvancedList.TextCell = New Resco.Controls.AdvancedList.TextCell
        Dim txtNoteTsk As Resco.Controls.AdvancedList.TextCell = New Resco.Controls.AdvancedList.TextCell
        Dim cellItemIDTsk As Resco.Controls.AdvancedList.TextCell = New Resco.Controls.AdvancedList.TextCell
        Dim imgDoneTsk As Resco.Controls.AdvancedList.ImageCell = New Resco.Controls.AdvancedList.ImageCell
        Dim TemplTskSel As Resco.Controls.AdvancedList.RowTemplate = New Resco.Controls.AdvancedList.RowTemplate
        Dim imgExpandTskSel As Resco.Controls.AdvancedList.ImageCell = New Resco.Controls.AdvancedList.ImageCell
        Dim txtSubjectTskSel As Resco.Controls.AdvancedList.TextCell = New Resco.Controls.AdvancedList.TextCell
        Dim txtTimeTskSel As Resco.Controls.AdvancedList.TextCell = New Resco.Controls.AdvancedList.TextCell
        Dim imgEditTskSel As Resco.Controls.AdvancedList.ImageCell = New Resco.Controls.AdvancedList.ImageCell
        Dim imgDelTskSel As Resco.Controls.AdvancedList.ImageCell = New Resco.Controls.AdvancedList.ImageCell
        Dim txtLocationTskSel As Resco.Controls.AdvancedList.TextCell = New Resco.Controls.AdvancedList.TextCell
        Dim txtDurationTskSel As Resco.Controls.AdvancedList.TextCell = New Resco.Controls.AdvancedList.TextCell
        Dim txtNoteTskSel As Resco.Controls.AdvancedList.TextCell = New Resco.Controls.AdvancedList.TextCell
        Dim cellItemIDTskSel As Resco.Controls.AdvancedList.TextCell = New Resco.Controls.AdvancedList.TextCell
        Dim imgDoneTskSel As Resco.Controls.AdvancedList.ImageCell = New Resco.Controls.AdvancedList.ImageCell
        Dim SepTskSel As Resco.Controls.AdvancedList.SeparatorCell = New Resco.Controls.AdvancedList.SeparatorCell
        Dim TemplTskLand As Resco.Controls.AdvancedList.RowTemplate = New Resco.Controls.AdvancedList.RowTemplate
        Dim imgExpandTskLand As Resco.Controls.AdvancedList.ImageCell = New Resco.Controls.AdvancedList.ImageCell
        Dim txtSubjectTskLand As Resco.Controls.AdvancedList.TextCell = New Resco.Controls.AdvancedList.TextCell
        Dim txtTimeTskLand As Resco.Controls.AdvancedList.TextCell = New Resco.Controls.AdvancedList.TextCell
        Dim imgEditTskLand As Resco.Controls.AdvancedList.ImageCell = New Resco.Controls.AdvancedList.ImageCell
        Dim imgDelTskLand As Resco.Controls.AdvancedList.ImageCell = New Resco.Controls.AdvancedList.ImageCell
        Dim txtLocationTskLand As Resco.Controls.AdvancedList.TextCell = New Resco.Controls.AdvancedList.TextCell
        Dim txtDurationTskLand As Resco.Controls.AdvancedList.TextCell = New Resco.Controls.AdvancedList.TextCell
        Dim txtNoteTskLand As Resco.Controls.AdvancedList.TextCell = New Resco.Controls.AdvancedList.TextCell
        Dim cellItemIDTskLand As Resco.Controls.AdvancedList.TextCell = New Resco.Controls.AdvancedList.TextCell
        Dim imgDoneTskLand As Resco.Controls.AdvancedList.ImageCell = New Resco.Controls.AdvancedList.ImageCell
        Dim TemplTskLandSel As Resco.Controls.AdvancedList.RowTemplate = New Resco.Controls.AdvancedList.RowTemplate
        Dim imgExpandTskLandSel As Resco.Controls.AdvancedList.ImageCell = New Resco.Controls.AdvancedList.ImageCell
        Dim txtSubjectTskLandSel As Resco.Controls.AdvancedList.TextCell = New Resco.Controls.AdvancedList.TextCell
        Dim txtTimeTskLandSel As Resco.Controls.AdvancedList.TextCell = New Resco.Controls.AdvancedList.TextCell
        Dim imgEditTskLandSel As Resco.Controls.AdvancedList.ImageCell = New Resco.Controls.AdvancedList.ImageCell
        Dim imgDelTskLandSel As Resco.Controls.AdvancedList.ImageCell = New Resco.Controls.AdvancedList.ImageCell
        Dim txtLocationTskLandSel As Resco.Controls.AdvancedList.TextCell = New Resco.Controls.AdvancedList.TextCell
        Dim txtDurationTskLandSel As Resco.Controls.AdvancedList.TextCell = New Resco.Controls.AdvancedList.TextCell
        Dim txtNoteTskLandSel As Resco.Controls.AdvancedList.TextCell = New Resco.Controls.AdvancedList.TextCell
        Dim cellItemIDTskLandSel As Resco.Controls.AdvancedList.TextCell = New Resco.Controls.AdvancedList.TextCell
        Dim imgDoneTskLandSel As Resco.Controls.AdvancedList.ImageCell = New Resco.Controls.AdvancedList.ImageCell
        Dim SepTskLandSel As Resco.Controls.AdvancedList.SeparatorCell = New Resco.Controls.AdvancedList.SeparatorCell
        Dim Item1 As Resco.Controls.DetailView.ItemComboBox = New Resco.Controls.DetailView.ItemComboBox
        Me.lstImg24 = New System.Windows.Forms.ImageList
        Me.lstImg16 = New System.Windows.Forms.ImageList
        Me.imgBool = New System.Windows.Forms.ImageList
        Me.mnuMain = New System.Windows.Forms.MainMenu
        Me.SIP = New Microsoft.WindowsCE.Forms.InputPanel
        Me.advL_MenuSys = New Resco.Controls.AdvancedList.AdvancedList
        Me.advData = New Resco.Controls.AdvancedList.AdvancedList
        Me.pnlMenu = New System.Windows.Forms.Panel
        Me.dvCategories = New Resco.Controls.DetailView.DetailView
        Me.cmdCategories = New OpenNETCF.Windows.Forms.Button2
        Me.cmdTask = New OpenNETCF.Windows.Forms.Button2
        Me.cmdApp = New OpenNETCF.Windows.Forms.Button2
        Me.cmdNew = New OpenNETCF.Windows.Forms.Button2
        Me.cmdMonthUp = New OpenNETCF.Windows.Forms.Button2
        Me.cmdMonthDown = New OpenNETCF.Windows.Forms.Button2
        Me.cmdMonth = New OpenNETCF.Windows.Forms.Button2
        Me.cmdToday = New OpenNETCF.Windows.Forms.Button2
        Me.lblHeader = New System.Windows.Forms.Label
        Me.pnlMenu.SuspendLayout()
        Me.SuspendLayout()
        '
        'lstImg24
        '
        Me.lstImg24.ImageSize = New System.Drawing.Size(24, 24)
        Me.lstImg24.Images.Clear()
        Me.lstImg24.Images.Add(CType(ResourceManager.GetObject("resource"), System.Drawing.Image))
        Me.lstImg24.Images.Add(CType(ResourceManager.GetObject("resource1"), System.Drawing.Image))
        Me.lstImg24.Images.Add(CType(ResourceManager.GetObject("resource2"), System.Drawing.Image))
        Me.lstImg24.Images.Add(CType(ResourceManager.GetObject("resource3"), System.Drawing.Image))
        Me.lstImg24.Images.Add(CType(ResourceManager.GetObject("resource4"), System.Drawing.Image))
        Me.lstImg24.Images.Add(CType(ResourceManager.GetObject("resource5"), System.Drawing.Image))
        Me.lstImg24.Images.Add(CType(ResourceManager.GetObject("resource6"), System.Drawing.Image))
        Me.lstImg24.Images.Add(CType(ResourceManager.GetObject("resource7"), System.Drawing.Icon))
        Me.lstImg24.Images.Add(CType(ResourceManager.GetObject("resource8"), System.Drawing.Icon))
        Me.lstImg24.Images.Add(CType(ResourceManager.GetObject("resource9"), System.Drawing.Icon))
        Me.lstImg24.Images.Add(CType(ResourceManager.GetObject("resource10"), System.Drawing.Image))
        Me.lstImg24.Images.Add(CType(ResourceManager.GetObject("resource11"), System.Drawing.Image))
        Me.lstImg24.Images.Add(CType(ResourceManager.GetObject("resource12"), System.Drawing.Image))
        Me.lstImg24.Images.Add(CType(ResourceManager.GetObject("resource13"), System.Drawing.Image))
        Me.lstImg24.Images.Add(CType(ResourceManager.GetObject("resource14"), System.Drawing.Image))
        Me.lstImg24.Images.Add(CType(ResourceManager.GetObject("resource15"), System.Drawing.Image))
        '
        'lstImg16
        '
        Me.lstImg16.Images.Clear()
        Me.lstImg16.Images.Add(CType(ResourceManager.GetObject("resource16"), System.Drawing.Image))
        Me.lstImg16.Images.Add(CType(ResourceManager.GetObject("resource17"), System.Drawing.Image))
        Me.lstImg16.Images.Add(CType(ResourceManager.GetObject("resource18"), System.Drawing.Icon))
        Me.lstImg16.Images.Add(CType(ResourceManager.GetObject("resource19"), System.Drawing.Icon))
        Me.lstImg16.Images.Add(CType(ResourceManager.GetObject("resource20"), System.Drawing.Image))
        Me.lstImg16.Images.Add(CType(ResourceManager.GetObject("resource21"), System.Drawing.Image))
        Me.lstImg16.Images.Add(CType(ResourceManager.GetObject("resource22"), System.Drawing.Image))
        Me.lstImg16.Images.Add(CType(ResourceManager.GetObject("resource23"), System.Drawing.Image))
        Me.lstImg16.Images.Add(CType(ResourceManager.GetObject("resource24"), System.Drawing.Image))
        Me.lstImg16.Images.Add(CType(ResourceManager.GetObject("resource25"), System.Drawing.Image))
        '
        'imgBool
        '
        Me.imgBool.Images.Clear()
        Me.imgBool.Images.Add(CType(ResourceManager.GetObject("resource26"), System.Drawing.Image))
        Me.imgBool.Images.Add(CType(ResourceManager.GetObject("resource27"), System.Drawing.Image))
        '
        'advL_MenuSys
        '
        Me.advL_MenuSys.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.advL_MenuSys.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.advL_MenuSys.Location = New System.Drawing.Point(225, 205)
        Me.advL_MenuSys.Name = "advL_MenuSys"
        Me.advL_MenuSys.ScrollbarWidth = 1
        Me.advL_MenuSys.SelectionMode = CType(2, Resco.Controls.AdvancedList.SelectionMode)
        Me.advL_MenuSys.Size = New System.Drawing.Size(150, 63)
        Me.advL_MenuSys.TabIndex = 2
        imgCell.Alignment = CType(0, Resco.Controls.AdvancedList.Alignment)
        imgCell.AutoResize = True
        imgCell.AutoTransparent = True
        imgCell.Border = CType(3, Resco.Controls.AdvancedList.BorderType)
        imgCell.Bounds = New System.Drawing.Rectangle(3, 3, 24, 24)
        imgCell.ImageList = Me.lstImg24
        imgCell.Name = "imgCell"
        txtCell.Alignment = CType(2, Resco.Controls.AdvancedList.Alignment)
        txtCell.Bounds = New System.Drawing.Rectangle(32, 0, -1, 30)
        txtCell.Name = "txtCell"
        txtCell.TextFont = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        TemplSysMenu.CellTemplates.Add(imgCell)
        TemplSysMenu.CellTemplates.Add(txtCell)
        TemplSysMenu.Height = 30
        TemplSysMenu.Name = "systemMenu"
        Me.advL_MenuSys.Templates.Add(TemplSysMenu)
        Me.advL_MenuSys.Visible = False
        '
        'advData
        '
        Me.advData.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.advData.Location = New System.Drawing.Point(0, 74)
        Me.advData.Name = "advData"
        Me.advData.SelectionMode = CType(2, Resco.Controls.AdvancedList.SelectionMode)
        Me.advData.Size = New System.Drawing.Size(240, 194)
        Me.advData.TabIndex = 8
        Me.advData.TabStop = False
        txtHeader.Bounds = New System.Drawing.Rectangle(0, 0, -1, 16)
        txtHeader.TextFont = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        TemplHeader.CellTemplates.Add(txtHeader)
        TemplHeader.Name = "tmplHeader"
        imgExpandApp.AutoResize = True
        imgExpandApp.AutoTransparent = True
        imgExpandApp.Bounds = New System.Drawing.Rectangle(0, 0, 16, 16)
        imgExpandApp.CellSource.ConstantData = "0"
        imgExpandApp.ImageIndex = 0
        imgExpandApp.ImageList = Me.lstImg16
        imgExpandApp.Name = "imgExpand"
        txtSubjectApp.Alignment = CType(2, Resco.Controls.AdvancedList.Alignment)
        txtSubjectApp.Bounds = New System.Drawing.Rectangle(16, 0, 130, 16)
        txtSubjectApp.Name = "txtSubject"
        txtTimeApp.Alignment = CType(1, Resco.Controls.AdvancedList.Alignment)
        txtTimeApp.Bounds = New System.Drawing.Rectangle(139, 0, 57, 16)
        txtTimeApp.Name = "txtTime"
        txtTimeApp.TextFont = New System.Drawing.Font("Tahoma", 7.0!, System.Drawing.FontStyle.Regular)
        imgEditApp.AutoResize = True
        imgEditApp.AutoTransparent = True
        imgEditApp.Bounds = New System.Drawing.Rectangle(195, 0, 16, 16)
        imgEditApp.CellSource.ConstantData = "2"
        imgEditApp.ImageIndex = 2
        imgEditApp.ImageList = Me.lstImg16
        imgEditApp.Name = "imgEdit"
        imgDelApp.AutoResize = True
        imgDelApp.AutoTransparent = True
        imgDelApp.Bounds = New System.Drawing.Rectangle(211, 0, 16, 16)
        imgDelApp.CellSource.ConstantData = "3"
        imgDelApp.ImageIndex = 3
        imgDelApp.ImageList = Me.lstImg16
        imgDelApp.Name = "imgDel"
        txtLocationApp.Bounds = New System.Drawing.Rectangle(0, 0, 0, 0)
        txtLocationApp.Name = "txtLocation"
        txtDurationApp.Bounds = New System.Drawing.Rectangle(0, 0, 0, 0)
        txtDurationApp.Name = "txtDuration"
        txtNoteApp.Bounds = New System.Drawing.Rectangle(0, 0, 0, 0)
        txtNoteApp.Name = "txtNote"
        cellItemIDApp.Bounds = New System.Drawing.Rectangle(0, 0, 0, 0)
        cellItemIDApp.Name = "cellItemID"
        TemplApp.CellTemplates.Add(imgExpandApp)
        TemplApp.CellTemplates.Add(txtSubjectApp)
        TemplApp.CellTemplates.Add(txtTimeApp)
        TemplApp.CellTemplates.Add(imgEditApp)
        TemplApp.CellTemplates.Add(imgDelApp)
        TemplApp.CellTemplates.Add(txtLocationApp)
        TemplApp.CellTemplates.Add(txtDurationApp)
        TemplApp.CellTemplates.Add(txtNoteApp)
        TemplApp.CellTemplates.Add(cellItemIDApp)
        TemplApp.Name = "tmplApp"
        imgExpandAppSel.AutoResize = True
        imgExpandAppSel.AutoTransparent = True
        imgExpandAppSel.Bounds = New System.Drawing.Rectangle(0, 0, 16, 16)
        imgExpandAppSel.CellSource.ConstantData = "1"
        imgExpandAppSel.ImageIndex = 1
        imgExpandAppSel.ImageList = Me.lstImg16
        imgExpandAppSel.Name = "imgExpand"
        txtSubjectAppSel.Alignment = CType(2, Resco.Controls.AdvancedList.Alignment)
        txtSubjectAppSel.Bounds = New System.Drawing.Rectangle(16, 0, 179, 16)
        txtSubjectAppSel.Name = "txtSubject"
        txtTimeAppSel.Alignment = CType(1, Resco.Controls.AdvancedList.Alignment)
        txtTimeAppSel.Bounds = New System.Drawing.Rectangle(0, 0, 0, 0)
        txtTimeAppSel.Name = "txtTime"
        imgEditAppSel.AutoResize = True
        imgEditAppSel.AutoTransparent = True
        imgEditAppSel.Bounds = New System.Drawing.Rectangle(195, 0, 16, 16)
        imgEditAppSel.CellSource.ConstantData = "2"
        imgEditAppSel.ImageIndex = 2
        imgEditAppSel.ImageList = Me.lstImg16
        imgEditAppSel.Name = "imgEdit"
        imgDelAppSel.AutoResize = True
        imgDelAppSel.AutoTransparent = True
        imgDelAppSel.Bounds = New System.Drawing.Rectangle(211, 0, 16, 16)
        imgDelAppSel.CellSource.ConstantData = "3"
        imgDelAppSel.ImageIndex = 3
        imgDelAppSel.ImageList = Me.lstImg16
        imgDelAppSel.Name = "imgDel"
        txtLocationAppSel.Alignment = CType(2, Resco.Controls.AdvancedList.Alignment)
        txtLocationAppSel.Bounds = New System.Drawing.Rectangle(16, 16, -1, 16)
        txtLocationAppSel.Name = "txtLocation"
        txtDurationAppSel.Alignment = CType(2, Resco.Controls.AdvancedList.Alignment)
        txtDurationAppSel.Bounds = New System.Drawing.Rectangle(16, 32, -1, 16)
        txtDurationAppSel.Name = "txtDuration"
        txtNoteAppSel.AutoHeight = True
        txtNoteAppSel.Bounds = New System.Drawing.Rectangle(16, 48, -1, 1)
        txtNoteAppSel.Name = "txtNote"
        cellItemIDAppSel.Bounds = New System.Drawing.Rectangle(0, 0, 0, 0)
        cellItemIDAppSel.Name = "cellItemID"
        SepAppSel.Bounds = New System.Drawing.Rectangle(0, 16, -1, 1)
        SepAppSel.ForeColor = System.Drawing.Color.Black
        SepAppSel.Name = "Sep1"
        SepAppSel.SeparatorType = CType(2, Resco.Controls.AdvancedList.SeparatorType)
        TemplAppSel.CellTemplates.Add(imgExpandAppSel)
        TemplAppSel.CellTemplates.Add(txtSubjectAppSel)
        TemplAppSel.CellTemplates.Add(txtTimeAppSel)
        TemplAppSel.CellTemplates.Add(imgEditAppSel)
        TemplAppSel.CellTemplates.Add(imgDelAppSel)
        TemplAppSel.CellTemplates.Add(txtLocationAppSel)
        TemplAppSel.CellTemplates.Add(txtDurationAppSel)
        TemplAppSel.CellTemplates.Add(txtNoteAppSel)
        TemplAppSel.CellTemplates.Add(cellItemIDAppSel)
        TemplAppSel.CellTemplates.Add(SepAppSel)
        TemplAppSel.Height = 48
        TemplAppSel.Name = "tmplAppSel"
        imgExpandAppLand.AutoResize = True
        imgExpandAppLand.AutoTransparent = True
        imgExpandAppLand.Bounds = New System.Drawing.Rectangle(0, 0, 16, 16)
        imgExpandAppLand.CellSource.ConstantData = "0"
        imgExpandAppLand.ImageIndex = 0
        imgExpandAppLand.ImageList = Me.lstImg16
        imgExpandAppLand.Name = "imgExpand"
        txtSubjectAppLand.Alignment = CType(2, Resco.Controls.AdvancedList.Alignment)
        txtSubjectAppLand.Bounds = New System.Drawing.Rectangle(16, 0, 202, 16)
        txtSubjectAppLand.Name = "txtSubject"
        txtTimeAppLand.Alignment = CType(1, Resco.Controls.AdvancedList.Alignment)
        txtTimeAppLand.Bounds = New System.Drawing.Rectangle(218, 0, 57, 16)
        txtTimeAppLand.Name = "txtTime"
        txtTimeAppLand.TextFont = New System.Drawing.Font("Tahoma", 7.0!, System.Drawing.FontStyle.Regular)
        imgEditAppLand.AutoResize = True
        imgEditAppLand.AutoTransparent = True
        imgEditAppLand.Bounds = New System.Drawing.Rectangle(275, 0, 16, 16)
        imgEditAppLand.CellSource.ConstantData = "2"
        imgEditAppLand.ImageIndex = 2
        imgEditAppLand.ImageList = Me.lstImg16
        imgEditAppLand.Name = "imgEdit"
        imgDelAppLand.AutoResize = True
        imgDelAppLand.AutoTransparent = True
        imgDelAppLand.Bounds = New System.Drawing.Rectangle(291, 0, 16, 16)
        imgDelAppLand.CellSource.ConstantData = "3"
        imgDelAppLand.ImageIndex = 3
        imgDelAppLand.ImageList = Me.lstImg16
        imgDelAppLand.Name = "imgDel"
        txtLocationAppLand.Alignment = CType(2, Resco.Controls.AdvancedList.Alignment)
        txtLocationAppLand.Bounds = New System.Drawing.Rectangle(0, 0, 0, 0)
        txtLocationAppLand.Name = "txtLocation"
        txtDurationAppLand.Alignment = CType(2, Resco.Controls.AdvancedList.Alignment)
        txtDurationAppLand.Bounds = New System.Drawing.Rectangle(0, 0, 0, 0)
        txtDurationAppLand.Name = "txtDuration"
        txtNoteAppLand.Bounds = New System.Drawing.Rectangle(0, 0, 0, 0)
        txtNoteAppLand.Name = "txtNote"
        cellItemIDAppLand.Bounds = New System.Drawing.Rectangle(0, 0, 0, 0)
        cellItemIDAppLand.Name = "cellItemID"
        TemplAppLand.CellTemplates.Add(imgExpandAppLand)
        TemplAppLand.CellTemplates.Add(txtSubjectAppLand)
        TemplAppLand.CellTemplates.Add(txtTimeAppLand)
        TemplAppLand.CellTemplates.Add(imgEditAppLand)
        TemplAppLand.CellTemplates.Add(imgDelAppLand)
        TemplAppLand.CellTemplates.Add(txtLocationAppLand)
        TemplAppLand.CellTemplates.Add(txtDurationAppLand)
        TemplAppLand.CellTemplates.Add(txtNoteAppLand)
        TemplAppLand.CellTemplates.Add(cellItemIDAppLand)
        TemplAppLand.Name = "tmplAppLand"
        imgExpandAppLandSel.AutoResize = True
        imgExpandAppLandSel.AutoTransparent = True
        imgExpandAppLandSel.Bounds = New System.Drawing.Rectangle(0, 0, 16, 16)
        imgExpandAppLandSel.CellSource.ConstantData = "1"
        imgExpandAppLandSel.ImageIndex = 1
        imgExpandAppLandSel.ImageList = Me.lstImg16
        imgExpandAppLandSel.Name = "imgExpand"
        txtSubjectAppLandSel.Alignment = CType(2, Resco.Controls.AdvancedList.Alignment)
        txtSubjectAppLandSel.Bounds = New System.Drawing.Rectangle(16, 0, 259, 16)
        txtSubjectAppLandSel.Name = "txtSubject"
        txtTimeAppLandSel.Alignment = CType(2, Resco.Controls.AdvancedList.Alignment)
        txtTimeAppLandSel.Bounds = New System.Drawing.Rectangle(0, 0, 0, 0)
        txtTimeAppLandSel.Name = "txtTime"
        imgEditAppLandSel.AutoResize = True
        imgEditAppLandSel.AutoTransparent = True
        imgEditAppLandSel.Bounds = New System.Drawing.Rectangle(275, 0, 16, 16)
        imgEditAppLandSel.CellSource.ConstantData = "2"
        imgEditAppLandSel.ImageIndex = 2
        imgEditAppLandSel.ImageList = Me.lstImg16
        imgEditAppLandSel.Name = "imgEdit"
        imgDelAppLandSel.AutoResize = True
        imgDelAppLandSel.AutoTransparent = True
        imgDelAppLandSel.Bounds = New System.Drawing.Rectangle(291, 0, 16, 16)
        imgDelAppLandSel.CellSource.ConstantData = "3"
        imgDelAppLandSel.ImageIndex = 3
        imgDelAppLandSel.ImageList = Me.lstImg16
        imgDelAppLandSel.Name = "imgDel"
        txtLocationAppLandSel.Alignment = CType(2, Resco.Controls.AdvancedList.Alignment)
        txtLocationAppLandSel.Bounds = New System.Drawing.Rectangle(16, 16, -1, 16)
        txtLocationAppLandSel.Name = "txtLocation"
        txtDurationAppLandSel.Alignment = CType(2, Resco.Controls.AdvancedList.Alignment)
        txtDurationAppLandSel.Bounds = New System.Drawing.Rectangle(16, 32, -1, 16)
        txtDurationAppLandSel.Name = "txtDuration"
        txtNoteAppLandSel.Alignment = CType(2, Resco.Controls.AdvancedList.Alignment)
        txtNoteAppLandSel.AutoHeight = True
        txtNoteAppLandSel.Bounds = New System.Drawing.Rectangle(16, 48, -1, 1)
        txtNoteAppLandSel.Name = "txtNote"
        cellItemIDAppLandSel.Bounds = New System.Drawing.Rectangle(0, 0, 0, 0)
        cellItemIDAppLandSel.Name = "cellItemID"
        SepAppLandSel.Bounds = New System.Drawing.Rectangle(0, 16, -1, 1)
        SepAppLandSel.Name = "Sep1"
        SepAppLandSel.SeparatorType = CType(2, Resco.Controls.AdvancedList.SeparatorType)
        TemplAppLandSel.CellTemplates.Add(imgExpandAppLandSel)
        TemplAppLandSel.CellTemplates.Add(txtSubjectAppLandSel)
        TemplAppLandSel.CellTemplates.Add(txtTimeAppLandSel)
        TemplAppLandSel.CellTemplates.Add(imgEditAppLandSel)
        TemplAppLandSel.CellTemplates.Add(imgDelAppLandSel)
        TemplAppLandSel.CellTemplates.Add(txtLocationAppLandSel)
        TemplAppLandSel.CellTemplates.Add(txtDurationAppLandSel)
        TemplAppLandSel.CellTemplates.Add(txtNoteAppLandSel)
        TemplAppLandSel.CellTemplates.Add(cellItemIDAppLandSel)
        TemplAppLandSel.CellTemplates.Add(SepAppLandSel)
        TemplAppLandSel.Height = 48
        TemplAppLandSel.Name = "tmplAppLandSel"
        imgExpandTsk.AutoResize = True
        imgExpandTsk.AutoTransparent = True
        imgExpandTsk.Bounds = New System.Drawing.Rectangle(0, 0, 16, 16)
        imgExpandTsk.CellSource.ConstantData = "0"
        imgExpandTsk.ImageIndex = 0
        imgExpandTsk.ImageList = Me.lstImg16
        imgExpandTsk.Name = "imgExpand"
        txtSubjectTsk.Alignment = CType(2, Resco.Controls.AdvancedList.Alignment)
        txtSubjectTsk.Bounds = New System.Drawing.Rectangle(32, 0, 114, 16)
        txtSubjectTsk.Name = "txtSubject"
        txtTimeTsk.Alignment = CType(1, Resco.Controls.AdvancedList.Alignment)
        txtTimeTsk.Bounds = New System.Drawing.Rectangle(139, 0, 57, 16)
        txtTimeTsk.Name = "txtTime"
        txtTimeTsk.TextFont = New System.Drawing.Font("Tahoma", 7.0!, System.Drawing.FontStyle.Regular)
        imgEditTsk.AutoResize = True
        imgEditTsk.AutoTransparent = True
        imgEditTsk.Bounds = New System.Drawing.Rectangle(195, 0, 16, 16)
        imgEditTsk.CellSource.ConstantData = "2"
        imgEditTsk.ImageIndex = 2
        imgEditTsk.ImageList = Me.lstImg16
        imgEditTsk.Name = "imgEdit"
        imgDelTsk.AutoResize = True
        imgDelTsk.AutoTransparent = True
        imgDelTsk.Bounds = New System.Drawing.Rectangle(211, 0, 16, 16)
        imgDelTsk.CellSource.ConstantData = "3"
        imgDelTsk.ImageIndex = 3
        imgDelTsk.ImageList = Me.lstImg16
        imgDelTsk.Name = "imgDel"
        txtLocationTsk.Alignment = CType(2, Resco.Controls.AdvancedList.Alignment)
        txtLocationTsk.Bounds = New System.Drawing.Rectangle(0, 0, 0, 0)
        txtLocationTsk.Name = "txtLocation"
        txtDurationTsk.Alignment = CType(2, Resco.Controls.AdvancedList.Alignment)
        txtDurationTsk.Bounds = New System.Drawing.Rectangle(0, 0, 0, 0)
        txtDurationTsk.Name = "txtDuration"
        txtNoteTsk.Alignment = CType(2, Resco.Controls.AdvancedList.Alignment)
        txtNoteTsk.Bounds = New System.Drawing.Rectangle(0, 0, 0, 0)
        txtNoteTsk.Name = "txtNote"
        cellItemIDTsk.Bounds = New System.Drawing.Rectangle(0, 0, 0, 0)
        cellItemIDTsk.Name = "cellItemID"
        imgDoneTsk.AutoResize = True
        imgDoneTsk.AutoTransparent = True
        imgDoneTsk.Bounds = New System.Drawing.Rectangle(16, 0, 16, 16)
        imgDoneTsk.ImageList = Me.imgBool
        imgDoneTsk.Name = "imgDone"
        TemplTsk.CellTemplates.Add(imgExpandTsk)
        TemplTsk.CellTemplates.Add(txtSubjectTsk)
        TemplTsk.CellTemplates.Add(txtTimeTsk)
        TemplTsk.CellTemplates.Add(imgEditTsk)
        TemplTsk.CellTemplates.Add(imgDelTsk)
        TemplTsk.CellTemplates.Add(txtLocationTsk)
        TemplTsk.CellTemplates.Add(txtDurationTsk)
        TemplTsk.CellTemplates.Add(txtNoteTsk)
        TemplTsk.CellTemplates.Add(cellItemIDTsk)
        TemplTsk.CellTemplates.Add(imgDoneTsk)
        TemplTsk.Name = "tmplTsk"
        imgExpandTskSel.AutoResize = True
        imgExpandTskSel.AutoTransparent = True
        imgExpandTskSel.Bounds = New System.Drawing.Rectangle(0, 0, 16, 16)
        imgExpandTskSel.CellSource.ConstantData = "1"
        imgExpandTskSel.ImageIndex = 1
        imgExpandTskSel.ImageList = Me.lstImg16
        imgExpandTskSel.Name = "imgExpand"
        txtSubjectTskSel.Alignment = CType(2, Resco.Controls.AdvancedList.Alignment)
        txtSubjectTskSel.Bounds = New System.Drawing.Rectangle(32, 0, 163, 16)
        txtSubjectTskSel.Name = "txtSubject"
        txtTimeTskSel.Alignment = CType(1, Resco.Controls.AdvancedList.Alignment)
        txtTimeTskSel.Bounds = New System.Drawing.Rectangle(0, 0, 0, 0)
        txtTimeTskSel.Name = "txtTime"
        imgEditTskSel.AutoResize = True
        imgEditTskSel.AutoTransparent = True
        imgEditTskSel.Bounds = New System.Drawing.Rectangle(195, 0, 16, 16)
        imgEditTskSel.CellSource.ConstantData = "2"
        imgEditTskSel.ImageIndex = 2
        imgEditTskSel.ImageList = Me.lstImg16
        imgEditTskSel.Name = "imgEdit"
        imgDelTskSel.AutoResize = True
        imgDelTskSel.AutoTransparent = True
        imgDelTskSel.Bounds = New System.Drawing.Rectangle(211, 0, 16, 16)
        imgDelTskSel.CellSource.ConstantData = "3"
        imgDelTskSel.ImageIndex = 3
        imgDelTskSel.ImageList = Me.lstImg16
        imgDelTskSel.Name = "imgDel"
        txtLocationTskSel.Alignment = CType(2, Resco.Controls.AdvancedList.Alignment)
        txtLocationTskSel.Bounds = New System.Drawing.Rectangle(16, 16, -1, 16)
        txtLocationTskSel.Name = "txtLocation"
        txtDurationTskSel.Alignment = CType(2, Resco.Controls.AdvancedList.Alignment)
        txtDurationTskSel.Bounds = New System.Drawing.Rectangle(16, 32, -1, 16)
        txtDurationTskSel.Name = "txtDuration"
        txtNoteTskSel.Alignment = CType(2, Resco.Controls.AdvancedList.Alignment)
        txtNoteTskSel.AutoHeight = True
        txtNoteTskSel.Bounds = New System.Drawing.Rectangle(16, 48, -1, 1)
        txtNoteTskSel.Name = "txtNote"
        cellItemIDTskSel.Bounds = New System.Drawing.Rectangle(0, 0, 0, 0)
        cellItemIDTskSel.Name = "cellItemID"
        imgDoneTskSel.AutoResize = True
        imgDoneTskSel.AutoTransparent = True
        imgDoneTskSel.Bounds = New System.Drawing.Rectangle(16, 0, 16, 16)
        imgDoneTskSel.ImageList = Me.imgBool
        imgDoneTskSel.Name = "imgDone"
        SepTskSel.Bounds = New System.Drawing.Rectangle(0, 16, -1, 1)
        SepTskSel.Name = "Sep1"
        SepTskSel.SeparatorType = CType(2, Resco.Controls.AdvancedList.SeparatorType)
        TemplTskSel.CellTemplates.Add(imgExpandTskSel)
        TemplTskSel.CellTemplates.Add(txtSubjectTskSel)
        TemplTskSel.CellTemplates.Add(txtTimeTskSel)
        TemplTskSel.CellTemplates.Add(imgEditTskSel)
        TemplTskSel.CellTemplates.Add(imgDelTskSel)
        TemplTskSel.CellTemplates.Add(txtLocationTskSel)
        TemplTskSel.CellTemplates.Add(txtDurationTskSel)
        TemplTskSel.CellTemplates.Add(txtNoteTskSel)
        TemplTskSel.CellTemplates.Add(cellItemIDTskSel)
        TemplTskSel.CellTemplates.Add(imgDoneTskSel)
        TemplTskSel.CellTemplates.Add(SepTskSel)
        TemplTskSel.Height = 48
        TemplTskSel.Name = "tmplTskSel"
        imgExpandTskLand.AutoResize = True
        imgExpandTskLand.AutoTransparent = True
        imgExpandTskLand.Bounds = New System.Drawing.Rectangle(0, 0, 16, 16)
        imgExpandTskLand.CellSource.ConstantData = "0"
        imgExpandTskLand.ImageIndex = 0
        imgExpandTskLand.ImageList = Me.lstImg16
        imgExpandTskLand.Name = "imgExpand"
        txtSubjectTskLand.Alignment = CType(2, Resco.Controls.AdvancedList.Alignment)
        txtSubjectTskLand.Bounds = New System.Drawing.Rectangle(32, 0, 186, 16)
        txtSubjectTskLand.Name = "txtSubject"
        txtTimeTskLand.Alignment = CType(1, Resco.Controls.AdvancedList.Alignment)
        txtTimeTskLand.Bounds = New System.Drawing.Rectangle(218, 0, 57, 16)
        txtTimeTskLand.Name = "txtTime"
        txtTimeTskLand.TextFont = New System.Drawing.Font("Tahoma", 7.0!, System.Drawing.FontStyle.Regular)
        imgEditTskLand.AutoResize = True
        imgEditTskLand.AutoTransparent = True
        imgEditTskLand.Bounds = New System.Drawing.Rectangle(275, 0, 16, 16)
        imgEditTskLand.CellSource.ConstantData = "2"
        imgEditTskLand.ImageIndex = 2
        imgEditTskLand.ImageList = Me.lstImg16
        imgEditTskLand.Name = "imgEdit"
        imgDelTskLand.AutoResize = True
        imgDelTskLand.AutoTransparent = True
        imgDelTskLand.Bounds = New System.Drawing.Rectangle(291, 0, 16, 16)
        imgDelTskLand.CellSource.ConstantData = "3"
        imgDelTskLand.ImageIndex = 3
        imgDelTskLand.ImageList = Me.lstImg16
        imgDelTskLand.Name = "imgDel"
        txtLocationTskLand.Alignment = CType(2, Resco.Controls.AdvancedList.Alignment)
        txtLocationTskLand.Bounds = New System.Drawing.Rectangle(0, 0, 0, 0)
        txtLocationTskLand.Name = "txtLocation"
        txtDurationTskLand.Alignment = CType(2, Resco.Controls.AdvancedList.Alignment)
        txtDurationTskLand.Bounds = New System.Drawing.Rectangle(0, 0, 0, 0)
        txtDurationTskLand.Name = "txtDuration"
        txtNoteTskLand.Alignment = CType(2, Resco.Controls.AdvancedList.Alignment)
        txtNoteTskLand.Bounds = New System.Drawing.Rectangle(0, 0, 0, 0)
        txtNoteTskLand.Name = "txtNote"
        cellItemIDTskLand.Bounds = New System.Drawing.Rectangle(0, 0, 0, 0)
        cellItemIDTskLand.Name = "cellItemID"
        imgDoneTskLand.AutoResize = True
        imgDoneTskLand.AutoTransparent = True
        imgDoneTskLand.Bounds = New System.Drawing.Rectangle(16, 0, 16, 16)
        imgDoneTskLand.ImageList = Me.imgBool
        imgDoneTskLand.Name = "imgDone"
        TemplTskLand.CellTemplates.Add(imgExpandTskLand)
        TemplTskLand.CellTemplates.Add(txtSubjectTskLand)
        TemplTskLand.CellTemplates.Add(txtTimeTskLand)
        TemplTskLand.CellTemplates.Add(imgEditTskLand)
        TemplTskLand.CellTemplates.Add(imgDelTskLand)
        TemplTskLand.CellTemplates.Add(txtLocationTskLand)
        TemplTskLand.CellTemplates.Add(txtDurationTskLand)
        TemplTskLand.CellTemplates.Add(txtNoteTskLand)
        TemplTskLand.CellTemplates.Add(cellItemIDTskLand)
        TemplTskLand.CellTemplates.Add(imgDoneTskLand)
        TemplTskLand.Name = "tmplTskLand"
        imgExpandTskLandSel.AutoResize = True
        imgExpandTskLandSel.AutoTransparent = True
        imgExpandTskLandSel.Bounds = New System.Drawing.Rectangle(0, 0, 16, 16)
        imgExpandTskLandSel.CellSource.ConstantData = "1"
        imgExpandTskLandSel.ImageIndex = 1
        imgExpandTskLandSel.ImageList = Me.lstImg16
        imgExpandTskLandSel.Name = "imgExpand"
        txtSubjectTskLandSel.Alignment = CType(2, Resco.Controls.AdvancedList.Alignment)
        txtSubjectTskLandSel.Bounds = New System.Drawing.Rectangle(32, 0, 243, 16)
        txtSubjectTskLandSel.Name = "txtSubject"
        txtTimeTskLandSel.Alignment = CType(2, Resco.Controls.AdvancedList.Alignment)
        txtTimeTskLandSel.Bounds = New System.Drawing.Rectangle(0, 0, 0, 0)
        txtTimeTskLandSel.Name = "txtTime"
        imgEditTskLandSel.AutoResize = True
        imgEditTskLandSel.AutoTransparent = True
        imgEditTskLandSel.Bounds = New System.Drawing.Rectangle(275, 0, 16, 16)
        imgEditTskLandSel.CellSource.ConstantData = "2"
        imgEditTskLandSel.ImageIndex = 2
        imgEditTskLandSel.ImageList = Me.lstImg16
        imgEditTskLandSel.Name = "imgEdit"
        imgDelTskLandSel.AutoResize = True
        imgDelTskLandSel.AutoTransparent = True
        imgDelTskLandSel.Bounds = New System.Drawing.Rectangle(291, 0, 16, 16)
        imgDelTskLandSel.CellSource.ConstantData = "3"
        imgDelTskLandSel.ImageIndex = 3
        imgDelTskLandSel.ImageList = Me.lstImg16
        imgDelTskLandSel.Name = "imgDel"
        txtLocationTskLandSel.Alignment = CType(2, Resco.Controls.AdvancedList.Alignment)
        txtLocationTskLandSel.Bounds = New System.Drawing.Rectangle(16, 16, -1, 16)
        txtLocationTskLandSel.Name = "txtLocation"
        txtDurationTskLandSel.Alignment = CType(2, Resco.Controls.AdvancedList.Alignment)
        txtDurationTskLandSel.Bounds = New System.Drawing.Rectangle(16, 32, -1, 16)
        txtDurationTskLandSel.Name = "txtDuration"
        txtNoteTskLandSel.Alignment = CType(2, Resco.Controls.AdvancedList.Alignment)
        txtNoteTskLandSel.AutoHeight = True
        txtNoteTskLandSel.Bounds = New System.Drawing.Rectangle(16, 48, -1, 1)
        txtNoteTskLandSel.Name = "txtNote"
        cellItemIDTskLandSel.Bounds = New System.Drawing.Rectangle(0, 0, 0, 0)
        cellItemIDTskLandSel.Name = "cellItemID"
        imgDoneTskLandSel.AutoResize = True
        imgDoneTskLandSel.AutoTransparent = True
        imgDoneTskLandSel.Bounds = New System.Drawing.Rectangle(16, 0, 16, 16)
        imgDoneTskLandSel.ImageList = Me.imgBool
        imgDoneTskLandSel.Name = "imgDone"
        SepTskLandSel.Bounds = New System.Drawing.Rectangle(0, 16, -1, 1)
        SepTskLandSel.Name = "Sep1"
        SepTskLandSel.SeparatorType = CType(2, Resco.Controls.AdvancedList.SeparatorType)
        TemplTskLandSel.CellTemplates.Add(imgExpandTskLandSel)
        TemplTskLandSel.CellTemplates.Add(txtSubjectTskLandSel)
        TemplTskLandSel.CellTemplates.Add(txtTimeTskLandSel)
        TemplTskLandSel.CellTemplates.Add(imgEditTskLandSel)
        TemplTskLandSel.CellTemplates.Add(imgDelTskLandSel)
        TemplTskLandSel.CellTemplates.Add(txtLocationTskLandSel)
        TemplTskLandSel.CellTemplates.Add(txtDurationTskLandSel)
        TemplTskLandSel.CellTemplates.Add(txtNoteTskLandSel)
        TemplTskLandSel.CellTemplates.Add(cellItemIDTskLandSel)
        TemplTskLandSel.CellTemplates.Add(imgDoneTskLandSel)
        TemplTskLandSel.CellTemplates.Add(SepTskLandSel)
        TemplTskLandSel.Height = 48
        TemplTskLandSel.Name = "tmplTskLandSel"
        Me.advData.Templates.Add(TemplHeader)
        Me.advData.Templates.Add(TemplApp)
        Me.advData.Templates.Add(TemplAppSel)
        Me.advData.Templates.Add(TemplAppLand)
        Me.advData.Templates.Add(TemplAppLandSel)
        Me.advData.Templates.Add(TemplTsk)
        Me.advData.Templates.Add(TemplTskSel)
        Me.advData.Templates.Add(TemplTskLand)
        Me.advData.Templates.Add(TemplTskLandSel)
        '
        'pnlMenu
        '
        Me.pnlMenu.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlMenu.Controls.Add(Me.dvCategories)
        Me.pnlMenu.Controls.Add(Me.cmdCategories)
        Me.pnlMenu.Controls.Add(Me.cmdTask)
        Me.pnlMenu.Controls.Add(Me.cmdApp)
        Me.pnlMenu.Controls.Add(Me.cmdNew)
        Me.pnlMenu.Controls.Add(Me.cmdMonthUp)
        Me.pnlMenu.Controls.Add(Me.cmdMonthDown)
        Me.pnlMenu.Controls.Add(Me.cmdMonth)
        Me.pnlMenu.Controls.Add(Me.cmdToday)
        Me.pnlMenu.Controls.Add(Me.lblHeader)
        Me.pnlMenu.Location = New System.Drawing.Point(0, 0)
        Me.pnlMenu.Name = "pnlMenu"
        Me.pnlMenu.Size = New System.Drawing.Size(240, 74)
        '
        'dvCategories
        '
        Me.dvCategories.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dvCategories.ForeColor = System.Drawing.SystemColors.ControlText
        Item1.DropDownStyle = Resco.Controls.DetailView.RescoComboBoxStyle.DropDownList
        Item1.Height = 20
        Item1.StringData = New String() {"Alle Kategorien"}
        Me.dvCategories.Items.Add(Item1)
        Me.dvCategories.LabelWidth = 0
        Me.dvCategories.Location = New System.Drawing.Point(6, 48)
        Me.dvCategories.Name = "dvCategories"
        Me.dvCategories.Size = New System.Drawing.Size(110, 20)
        Me.dvCategories.TabIndex = 4
        Me.dvCategories.TabStop = False
        '
        'cmdCategories
        '
        Me.cmdCategories.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdCategories.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.cmdCategories.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.cmdCategories.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdCategories.ImageAlign = OpenNETCF.Drawing.ContentAlignment2.MiddleRight
        Me.cmdCategories.ImageIndex = -1
        Me.cmdCategories.ImageList = Nothing
        Me.cmdCategories.Location = New System.Drawing.Point(4, 46)
        Me.cmdCategories.Name = "cmdCategories"
        Me.cmdCategories.Size = New System.Drawing.Size(115, 24)
        Me.cmdCategories.TabIndex = 4
        Me.cmdCategories.TextAlign = OpenNETCF.Drawing.ContentAlignment2.MiddleLeft
        '
        'cmdTask
        '
        Me.cmdTask.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdTask.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.cmdTask.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdTask.ImageIndex = 8
        Me.cmdTask.ImageList = Me.lstImg16
        Me.cmdTask.Location = New System.Drawing.Point(161, 46)
        Me.cmdTask.Name = "cmdTask"
        Me.cmdTask.Size = New System.Drawing.Size(36, 24)
        Me.cmdTask.TabIndex = 6
        '
        'cmdApp
        '
        Me.cmdApp.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdApp.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.cmdApp.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdApp.ImageIndex = 9
        Me.cmdApp.ImageList = Me.lstImg16
        Me.cmdApp.Location = New System.Drawing.Point(123, 46)
        Me.cmdApp.Name = "cmdApp"
        Me.cmdApp.Size = New System.Drawing.Size(36, 24)
        Me.cmdApp.TabIndex = 5
        '
        'cmdNew
        '
        Me.cmdNew.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdNew.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.cmdNew.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdNew.ImageIndex = 4
        Me.cmdNew.ImageList = Me.lstImg16
        Me.cmdNew.Location = New System.Drawing.Point(199, 46)
        Me.cmdNew.Name = "cmdNew"
        Me.cmdNew.Size = New System.Drawing.Size(36, 24)
        Me.cmdNew.TabIndex = 7
        '
        'cmdMonthUp
        '
        Me.cmdMonthUp.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdMonthUp.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.cmdMonthUp.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdMonthUp.ImageIndex = 7
        Me.cmdMonthUp.ImageList = Me.lstImg16
        Me.cmdMonthUp.Location = New System.Drawing.Point(199, 4)
        Me.cmdMonthUp.Name = "cmdMonthUp"
        Me.cmdMonthUp.Size = New System.Drawing.Size(36, 24)
        Me.cmdMonthUp.TabIndex = 3
        '
        'cmdMonthDown
        '
        Me.cmdMonthDown.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdMonthDown.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.cmdMonthDown.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdMonthDown.ImageIndex = 6
        Me.cmdMonthDown.ImageList = Me.lstImg16
        Me.cmdMonthDown.Location = New System.Drawing.Point(83, 4)
        Me.cmdMonthDown.Name = "cmdMonthDown"
        Me.cmdMonthDown.Size = New System.Drawing.Size(36, 24)
        Me.cmdMonthDown.TabIndex = 1
        '
        'cmdMonth
        '
        Me.cmdMonth.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdMonth.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.cmdMonth.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.cmdMonth.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdMonth.ImageIndex = -1
        Me.cmdMonth.ImageList = Nothing
        Me.cmdMonth.Location = New System.Drawing.Point(123, 4)
        Me.cmdMonth.Name = "cmdMonth"
        Me.cmdMonth.Size = New System.Drawing.Size(74, 24)
        Me.cmdMonth.TabIndex = 2
        Me.cmdMonth.Text = "Month"
        '
        'cmdToday
        '
        Me.cmdToday.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdToday.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.cmdToday.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.cmdToday.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdToday.ImageAlign = OpenNETCF.Drawing.ContentAlignment2.MiddleRight
        Me.cmdToday.ImageIndex = 5
        Me.cmdToday.ImageList = Me.lstImg16
        Me.cmdToday.Location = New System.Drawing.Point(4, 4)
        Me.cmdToday.Name = "cmdToday"
        Me.cmdToday.Size = New System.Drawing.Size(74, 24)
        Me.cmdToday.TabIndex = 0
        Me.cmdToday.Text = "cmdToday"
        Me.cmdToday.TextAlign = OpenNETCF.Drawing.ContentAlignment2.MiddleLeft
        '
        'lblHeader
        '
        Me.lblHeader.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblHeader.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lblHeader.Location = New System.Drawing.Point(0, 31)
        Me.lblHeader.Name = "lblHeader"
        Me.lblHeader.Size = New System.Drawing.Size(240, 20)
        Me.lblHeader.Text = "lblHeader"
        Me.lblHeader.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'frm_Main
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.AutoScroll = True
        Me.ClientSize = New System.Drawing.Size(240, 268)
        Me.Controls.Add(Me.pnlMenu)
        Me.Controls.Add(Me.advData)
        Me.Controls.Add(Me.advL_MenuSys)
        Me.KeyPreview = True
        Me.Menu = Me.mnuMain
        Me.Name = "frm_Main"
        Me.Text = "miniCal"
        Me.pnlMenu.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

#End Region

End Class
