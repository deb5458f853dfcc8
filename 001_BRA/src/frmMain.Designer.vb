Partial Class frmMain
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMain))
        Me.ToolStripContainer1 = New System.Windows.Forms.ToolStripContainer()
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.ToolStripStatusLabel1 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripProgressBar1 = New System.Windows.Forms.ToolStripProgressBar()
        Me.ToolStripStatusLabelNorm = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusTypeDesignExamination = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusLabelTolerance = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusLabelHighGradeReinf = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusLabelDate = New System.Windows.Forms.ToolStripStatusLabel()
        Me.Splitter1 = New System.Windows.Forms.Splitter()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.SplitContainer2 = New System.Windows.Forms.SplitContainer()
        Me.PanelInput = New System.Windows.Forms.Panel()
        Me.Splitter_V = New System.Windows.Forms.Splitter()
        Me.PanelManagement = New System.Windows.Forms.Panel()
        Me.PanelProjectManagement = New System.Windows.Forms.Panel()
        Me.ProjectManagementCloseLabel = New SellaVia.Windows.CloseLabel(Me.components)
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.FileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.NewToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OpenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.toolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.SaveToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SaveAsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.toolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.PageSettingToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PrintToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PrintPreviewToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.toolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.ExitToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ShowToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ProjectExplorerToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ViewEditToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator()
        Me.BRADataToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.InternalForcesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ProjectToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ProjectDataEditToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PositionEditToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PartListToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RegistrationToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator9 = New System.Windows.Forms.ToolStripSeparator()
        Me.OptionsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.HelpToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ContentsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ContactToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EMailToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.WebToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.toolStripSeparator8 = New System.Windows.Forms.ToolStripSeparator()
        Me.AboutToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator()
        Me.BRALogToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PLUSToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PlusOptionsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ArticleNumbersToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMain = New System.Windows.Forms.ToolStrip()
        Me.tsbNew = New System.Windows.Forms.ToolStripButton()
        Me.tsbOpen = New System.Windows.Forms.ToolStripButton()
        Me.tsbSave = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsbPrint = New System.Windows.Forms.ToolStripButton()
        Me.tsbPreView = New System.Windows.Forms.ToolStripButton()
        Me.toolStripSeparator = New System.Windows.Forms.ToolStripSeparator()
        Me.tsbPExpl = New System.Windows.Forms.ToolStripButton()
        Me.tsbViewEdit = New System.Windows.Forms.ToolStripButton()
        Me.toolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsbBRAData = New System.Windows.Forms.ToolStripButton()
        Me.tsbInternalForces = New System.Windows.Forms.ToolStripButton()
        Me.tsbPartList = New System.Windows.Forms.ToolStripButton()
        Me.PlusVersionBtn = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripGeoCase = New System.Windows.Forms.ToolStrip()
        Me.ToolStripButton1 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton7 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton2 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton3 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton4 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton5 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton6 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton8 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton9 = New System.Windows.Forms.ToolStripButton()
        Me.ImgToolBarList = New System.Windows.Forms.ImageList(Me.components)
        Me.ImgToolbarCase = New System.Windows.Forms.ImageList(Me.components)
        Me.mnuT10 = New System.Windows.Forms.MenuItem()
        Me.mnuT0 = New System.Windows.Forms.MenuItem()
        Me.ContextMenu_BuiltInTolerance = New System.Windows.Forms.ContextMenu()
        Me.mnuT20 = New System.Windows.Forms.MenuItem()
        Me.mnuT30 = New System.Windows.Forms.MenuItem()
        Me.mnu_BRA2002 = New System.Windows.Forms.MenuItem()
        Me.ProjectTreeViewImageList = New System.Windows.Forms.ImageList(Me.components)
        Me.mnuA4 = New System.Windows.Forms.MenuItem()
        Me.ContextMenu_A4 = New System.Windows.Forms.ContextMenu()
        Me.mnu_BRA2005 = New System.Windows.Forms.MenuItem()
        Me.ContextMenu_BRATyp = New System.Windows.Forms.ContextMenu()
        Me.ImgMnuList = New System.Windows.Forms.ImageList(Me.components)
        Me.PrintPreviewDialog1 = New System.Windows.Forms.PrintPreviewDialog()
        Me.PrintDocument1 = New System.Drawing.Printing.PrintDocument()
        Me.ProjectToolBarImageList = New System.Windows.Forms.ImageList(Me.components)
        Me.ContextMenuStripBRATyp = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.BRA2005ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.BRA2002ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ContextMenuStripA4 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.A4ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ContextMenuStripTolerance = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ToolStripMenuItem0mm = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem10mm = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem20mm = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem30mm = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripContainer1.BottomToolStripPanel.SuspendLayout()
        Me.ToolStripContainer1.ContentPanel.SuspendLayout()
        Me.ToolStripContainer1.TopToolStripPanel.SuspendLayout()
        Me.ToolStripContainer1.SuspendLayout()
        Me.StatusStrip1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.SplitContainer2.SuspendLayout()
        Me.PanelManagement.SuspendLayout()
        Me.MenuStrip1.SuspendLayout()
        Me.ToolStripMain.SuspendLayout()
        Me.ToolStripGeoCase.SuspendLayout()
        Me.ContextMenuStripBRATyp.SuspendLayout()
        Me.ContextMenuStripA4.SuspendLayout()
        Me.ContextMenuStripTolerance.SuspendLayout()
        Me.SuspendLayout()
        '
        'ToolStripContainer1
        '
        '
        'ToolStripContainer1.BottomToolStripPanel
        '
        Me.ToolStripContainer1.BottomToolStripPanel.Controls.Add(Me.StatusStrip1)
        '
        'ToolStripContainer1.ContentPanel
        '
        Me.ToolStripContainer1.ContentPanel.Controls.Add(Me.Splitter1)
        Me.ToolStripContainer1.ContentPanel.Controls.Add(Me.SplitContainer1)
        Me.ToolStripContainer1.ContentPanel.Controls.Add(Me.PanelInput)
        Me.ToolStripContainer1.ContentPanel.Controls.Add(Me.Splitter_V)
        Me.ToolStripContainer1.ContentPanel.Controls.Add(Me.PanelManagement)
        Me.ToolStripContainer1.ContentPanel.Size = New System.Drawing.Size(1021, 691)
        Me.ToolStripContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ToolStripContainer1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStripContainer1.Name = "ToolStripContainer1"
        Me.ToolStripContainer1.Size = New System.Drawing.Size(1021, 762)
        Me.ToolStripContainer1.TabIndex = 0
        Me.ToolStripContainer1.Text = "ToolStripContainer1"
        '
        'ToolStripContainer1.TopToolStripPanel
        '
        Me.ToolStripContainer1.TopToolStripPanel.Controls.Add(Me.MenuStrip1)
        Me.ToolStripContainer1.TopToolStripPanel.Controls.Add(Me.ToolStripMain)
        Me.ToolStripContainer1.TopToolStripPanel.Controls.Add(Me.ToolStripGeoCase)
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Dock = System.Windows.Forms.DockStyle.None
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripStatusLabel1, Me.ToolStripProgressBar1, Me.ToolStripStatusLabelNorm, Me.ToolStripStatusTypeDesignExamination, Me.ToolStripStatusLabelTolerance, Me.ToolStripStatusLabelHighGradeReinf, Me.ToolStripStatusLabelDate})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 0)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(1021, 22)
        Me.StatusStrip1.TabIndex = 1
        '
        'ToolStripStatusLabel1
        '
        Me.ToolStripStatusLabel1.AutoSize = False
        Me.ToolStripStatusLabel1.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.Right
        Me.ToolStripStatusLabel1.BorderStyle = System.Windows.Forms.Border3DStyle.Etched
        Me.ToolStripStatusLabel1.Name = "ToolStripStatusLabel1"
        Me.ToolStripStatusLabel1.Size = New System.Drawing.Size(636, 17)
        Me.ToolStripStatusLabel1.Spring = True
        Me.ToolStripStatusLabel1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ToolStripProgressBar1
        '
        Me.ToolStripProgressBar1.AutoSize = False
        Me.ToolStripProgressBar1.Name = "ToolStripProgressBar1"
        Me.ToolStripProgressBar1.Size = New System.Drawing.Size(98, 16)
        Me.ToolStripProgressBar1.Visible = False
        '
        'ToolStripStatusLabelNorm
        '
        Me.ToolStripStatusLabelNorm.AutoSize = False
        Me.ToolStripStatusLabelNorm.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.Right
        Me.ToolStripStatusLabelNorm.BorderStyle = System.Windows.Forms.Border3DStyle.Etched
        Me.ToolStripStatusLabelNorm.Name = "ToolStripStatusLabelNorm"
        Me.ToolStripStatusLabelNorm.Size = New System.Drawing.Size(110, 17)
        '
        'ToolStripStatusTypeDesignExamination
        '
        Me.ToolStripStatusTypeDesignExamination.AutoSize = False
        Me.ToolStripStatusTypeDesignExamination.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.Right
        Me.ToolStripStatusTypeDesignExamination.BorderStyle = System.Windows.Forms.Border3DStyle.Etched
        Me.ToolStripStatusTypeDesignExamination.Name = "ToolStripStatusTypeDesignExamination"
        Me.ToolStripStatusTypeDesignExamination.Size = New System.Drawing.Size(90, 17)
        '
        'ToolStripStatusLabelTolerance
        '
        Me.ToolStripStatusLabelTolerance.AutoSize = False
        Me.ToolStripStatusLabelTolerance.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.Right
        Me.ToolStripStatusLabelTolerance.BorderStyle = System.Windows.Forms.Border3DStyle.Etched
        Me.ToolStripStatusLabelTolerance.Name = "ToolStripStatusLabelTolerance"
        Me.ToolStripStatusLabelTolerance.Size = New System.Drawing.Size(60, 17)
        '
        'ToolStripStatusLabelHighGradeReinf
        '
        Me.ToolStripStatusLabelHighGradeReinf.AutoSize = False
        Me.ToolStripStatusLabelHighGradeReinf.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.Right
        Me.ToolStripStatusLabelHighGradeReinf.BorderStyle = System.Windows.Forms.Border3DStyle.Etched
        Me.ToolStripStatusLabelHighGradeReinf.Name = "ToolStripStatusLabelHighGradeReinf"
        Me.ToolStripStatusLabelHighGradeReinf.Size = New System.Drawing.Size(30, 17)
        '
        'ToolStripStatusLabelDate
        '
        Me.ToolStripStatusLabelDate.AutoSize = False
        Me.ToolStripStatusLabelDate.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.Right
        Me.ToolStripStatusLabelDate.BorderStyle = System.Windows.Forms.Border3DStyle.Etched
        Me.ToolStripStatusLabelDate.Name = "ToolStripStatusLabelDate"
        Me.ToolStripStatusLabelDate.Size = New System.Drawing.Size(80, 17)
        '
        'Splitter1
        '
        Me.Splitter1.Location = New System.Drawing.Point(574, 0)
        Me.Splitter1.Name = "Splitter1"
        Me.Splitter1.Size = New System.Drawing.Size(3, 691)
        Me.Splitter1.TabIndex = 0
        Me.Splitter1.TabStop = False
        '
        'SplitContainer1
        '
        Me.SplitContainer1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.Location = New System.Drawing.Point(574, 0)
        Me.SplitContainer1.Name = "SplitContainer1"
        Me.SplitContainer1.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.SplitContainer2)
        Me.SplitContainer1.Size = New System.Drawing.Size(447, 691)
        Me.SplitContainer1.SplitterDistance = 166
        Me.SplitContainer1.TabIndex = 24
        '
        'SplitContainer2
        '
        Me.SplitContainer2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.SplitContainer2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer2.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer2.Name = "SplitContainer2"
        Me.SplitContainer2.Orientation = System.Windows.Forms.Orientation.Horizontal
        Me.SplitContainer2.Panel2MinSize = 50
        Me.SplitContainer2.Size = New System.Drawing.Size(447, 521)
        Me.SplitContainer2.SplitterDistance = 344
        Me.SplitContainer2.TabIndex = 0
        '
        'PanelInput
        '
        Me.PanelInput.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PanelInput.Dock = System.Windows.Forms.DockStyle.Left
        Me.PanelInput.Location = New System.Drawing.Point(204, 0)
        Me.PanelInput.MinimumSize = New System.Drawing.Size(350, 515)
        Me.PanelInput.Name = "PanelInput"
        Me.PanelInput.Size = New System.Drawing.Size(370, 691)
        Me.PanelInput.TabIndex = 23
        '
        'Splitter_V
        '
        Me.Splitter_V.Location = New System.Drawing.Point(200, 0)
        Me.Splitter_V.Name = "Splitter_V"
        Me.Splitter_V.Size = New System.Drawing.Size(4, 691)
        Me.Splitter_V.TabIndex = 22
        Me.Splitter_V.TabStop = False
        '
        'PanelManagement
        '
        Me.PanelManagement.Controls.Add(Me.PanelProjectManagement)
        Me.PanelManagement.Controls.Add(Me.ProjectManagementCloseLabel)
        Me.PanelManagement.Dock = System.Windows.Forms.DockStyle.Left
        Me.PanelManagement.Location = New System.Drawing.Point(0, 0)
        Me.PanelManagement.Name = "PanelManagement"
        Me.PanelManagement.Size = New System.Drawing.Size(200, 691)
        Me.PanelManagement.TabIndex = 21
        '
        'PanelProjectManagement
        '
        Me.PanelProjectManagement.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelProjectManagement.Location = New System.Drawing.Point(0, 20)
        Me.PanelProjectManagement.Name = "PanelProjectManagement"
        Me.PanelProjectManagement.Size = New System.Drawing.Size(200, 671)
        Me.PanelProjectManagement.TabIndex = 1
        '
        'ProjectManagementCloseLabel
        '
        Me.ProjectManagementCloseLabel.Active = False
        Me.ProjectManagementCloseLabel.BackColor = System.Drawing.SystemColors.InactiveBorder
        Me.ProjectManagementCloseLabel.CloseButtonCrossSize = New System.Drawing.Size(6, 6)
        Me.ProjectManagementCloseLabel.CloseButtonSize = New System.Drawing.Size(12, 12)
        Me.ProjectManagementCloseLabel.Dock = System.Windows.Forms.DockStyle.Top
        Me.ProjectManagementCloseLabel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ProjectManagementCloseLabel.Location = New System.Drawing.Point(0, 0)
        Me.ProjectManagementCloseLabel.Name = "ProjectManagementCloseLabel"
        Me.ProjectManagementCloseLabel.Size = New System.Drawing.Size(200, 20)
        Me.ProjectManagementCloseLabel.TabIndex = 0
        Me.ProjectManagementCloseLabel.Text = "Projektverwaltung"
        Me.ProjectManagementCloseLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Dock = System.Windows.Forms.DockStyle.None
        Me.MenuStrip1.GripStyle = System.Windows.Forms.ToolStripGripStyle.Visible
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileToolStripMenuItem, Me.ShowToolStripMenuItem, Me.ProjectToolStripMenuItem, Me.ToolsToolStripMenuItem, Me.HelpToolStripMenuItem, Me.PLUSToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(1021, 24)
        Me.MenuStrip1.TabIndex = 5
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'FileToolStripMenuItem
        '
        Me.FileToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.NewToolStripMenuItem, Me.OpenToolStripMenuItem, Me.toolStripSeparator3, Me.SaveToolStripMenuItem, Me.SaveAsToolStripMenuItem, Me.toolStripSeparator4, Me.PageSettingToolStripMenuItem, Me.PrintToolStripMenuItem, Me.PrintPreviewToolStripMenuItem, Me.toolStripSeparator5, Me.ExitToolStripMenuItem})
        Me.FileToolStripMenuItem.Name = "FileToolStripMenuItem"
        Me.FileToolStripMenuItem.Size = New System.Drawing.Size(37, 20)
        Me.FileToolStripMenuItem.Text = "&File"
        '
        'NewToolStripMenuItem
        '
        Me.NewToolStripMenuItem.Image = CType(resources.GetObject("NewToolStripMenuItem.Image"), System.Drawing.Image)
        Me.NewToolStripMenuItem.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.NewToolStripMenuItem.Name = "NewToolStripMenuItem"
        Me.NewToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.N), System.Windows.Forms.Keys)
        Me.NewToolStripMenuItem.Size = New System.Drawing.Size(146, 22)
        Me.NewToolStripMenuItem.Text = "&New"
        '
        'OpenToolStripMenuItem
        '
        Me.OpenToolStripMenuItem.Image = CType(resources.GetObject("OpenToolStripMenuItem.Image"), System.Drawing.Image)
        Me.OpenToolStripMenuItem.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.OpenToolStripMenuItem.Name = "OpenToolStripMenuItem"
        Me.OpenToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.O), System.Windows.Forms.Keys)
        Me.OpenToolStripMenuItem.Size = New System.Drawing.Size(146, 22)
        Me.OpenToolStripMenuItem.Text = "&Open"
        '
        'toolStripSeparator3
        '
        Me.toolStripSeparator3.Name = "toolStripSeparator3"
        Me.toolStripSeparator3.Size = New System.Drawing.Size(143, 6)
        '
        'SaveToolStripMenuItem
        '
        Me.SaveToolStripMenuItem.Image = CType(resources.GetObject("SaveToolStripMenuItem.Image"), System.Drawing.Image)
        Me.SaveToolStripMenuItem.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.SaveToolStripMenuItem.Name = "SaveToolStripMenuItem"
        Me.SaveToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.S), System.Windows.Forms.Keys)
        Me.SaveToolStripMenuItem.Size = New System.Drawing.Size(146, 22)
        Me.SaveToolStripMenuItem.Text = "&Save"
        '
        'SaveAsToolStripMenuItem
        '
        Me.SaveAsToolStripMenuItem.Name = "SaveAsToolStripMenuItem"
        Me.SaveAsToolStripMenuItem.Size = New System.Drawing.Size(146, 22)
        Me.SaveAsToolStripMenuItem.Text = "Save &As"
        '
        'toolStripSeparator4
        '
        Me.toolStripSeparator4.Name = "toolStripSeparator4"
        Me.toolStripSeparator4.Size = New System.Drawing.Size(143, 6)
        '
        'PageSettingToolStripMenuItem
        '
        Me.PageSettingToolStripMenuItem.Name = "PageSettingToolStripMenuItem"
        Me.PageSettingToolStripMenuItem.Size = New System.Drawing.Size(146, 22)
        Me.PageSettingToolStripMenuItem.Text = "Page setting"
        '
        'PrintToolStripMenuItem
        '
        Me.PrintToolStripMenuItem.Image = CType(resources.GetObject("PrintToolStripMenuItem.Image"), System.Drawing.Image)
        Me.PrintToolStripMenuItem.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.PrintToolStripMenuItem.Name = "PrintToolStripMenuItem"
        Me.PrintToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.P), System.Windows.Forms.Keys)
        Me.PrintToolStripMenuItem.Size = New System.Drawing.Size(146, 22)
        Me.PrintToolStripMenuItem.Text = "&Print"
        '
        'PrintPreviewToolStripMenuItem
        '
        Me.PrintPreviewToolStripMenuItem.Image = CType(resources.GetObject("PrintPreviewToolStripMenuItem.Image"), System.Drawing.Image)
        Me.PrintPreviewToolStripMenuItem.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.PrintPreviewToolStripMenuItem.Name = "PrintPreviewToolStripMenuItem"
        Me.PrintPreviewToolStripMenuItem.Size = New System.Drawing.Size(146, 22)
        Me.PrintPreviewToolStripMenuItem.Text = "Print Pre&view"
        '
        'toolStripSeparator5
        '
        Me.toolStripSeparator5.Name = "toolStripSeparator5"
        Me.toolStripSeparator5.Size = New System.Drawing.Size(143, 6)
        '
        'ExitToolStripMenuItem
        '
        Me.ExitToolStripMenuItem.Name = "ExitToolStripMenuItem"
        Me.ExitToolStripMenuItem.Size = New System.Drawing.Size(146, 22)
        Me.ExitToolStripMenuItem.Text = "E&xit"
        '
        'ShowToolStripMenuItem
        '
        Me.ShowToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ProjectExplorerToolStripMenuItem, Me.ViewEditToolStripMenuItem, Me.ToolStripSeparator6, Me.BRADataToolStripMenuItem, Me.InternalForcesToolStripMenuItem})
        Me.ShowToolStripMenuItem.Name = "ShowToolStripMenuItem"
        Me.ShowToolStripMenuItem.Size = New System.Drawing.Size(48, 20)
        Me.ShowToolStripMenuItem.Text = "Show"
        '
        'ProjectExplorerToolStripMenuItem
        '
        Me.ProjectExplorerToolStripMenuItem.Image = CType(resources.GetObject("ProjectExplorerToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ProjectExplorerToolStripMenuItem.Name = "ProjectExplorerToolStripMenuItem"
        Me.ProjectExplorerToolStripMenuItem.Size = New System.Drawing.Size(156, 22)
        Me.ProjectExplorerToolStripMenuItem.Text = "Project Explorer"
        '
        'ViewEditToolStripMenuItem
        '
        Me.ViewEditToolStripMenuItem.Image = CType(resources.GetObject("ViewEditToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ViewEditToolStripMenuItem.Name = "ViewEditToolStripMenuItem"
        Me.ViewEditToolStripMenuItem.Size = New System.Drawing.Size(156, 22)
        Me.ViewEditToolStripMenuItem.Text = "ViewEdit"
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        Me.ToolStripSeparator6.Size = New System.Drawing.Size(153, 6)
        '
        'BRADataToolStripMenuItem
        '
        Me.BRADataToolStripMenuItem.Image = CType(resources.GetObject("BRADataToolStripMenuItem.Image"), System.Drawing.Image)
        Me.BRADataToolStripMenuItem.Name = "BRADataToolStripMenuItem"
        Me.BRADataToolStripMenuItem.Size = New System.Drawing.Size(156, 22)
        Me.BRADataToolStripMenuItem.Text = "BRA Data"
        '
        'InternalForcesToolStripMenuItem
        '
        Me.InternalForcesToolStripMenuItem.Image = CType(resources.GetObject("InternalForcesToolStripMenuItem.Image"), System.Drawing.Image)
        Me.InternalForcesToolStripMenuItem.Name = "InternalForcesToolStripMenuItem"
        Me.InternalForcesToolStripMenuItem.Size = New System.Drawing.Size(156, 22)
        Me.InternalForcesToolStripMenuItem.Text = "Internal Forces"
        '
        'ProjectToolStripMenuItem
        '
        Me.ProjectToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ProjectDataEditToolStripMenuItem, Me.PositionEditToolStripMenuItem, Me.PartListToolStripMenuItem})
        Me.ProjectToolStripMenuItem.Name = "ProjectToolStripMenuItem"
        Me.ProjectToolStripMenuItem.Size = New System.Drawing.Size(56, 20)
        Me.ProjectToolStripMenuItem.Text = "Project"
        '
        'ProjectDataEditToolStripMenuItem
        '
        Me.ProjectDataEditToolStripMenuItem.Image = CType(resources.GetObject("ProjectDataEditToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ProjectDataEditToolStripMenuItem.Name = "ProjectDataEditToolStripMenuItem"
        Me.ProjectDataEditToolStripMenuItem.Size = New System.Drawing.Size(155, 22)
        Me.ProjectDataEditToolStripMenuItem.Text = "ProjectDataEdit"
        '
        'PositionEditToolStripMenuItem
        '
        Me.PositionEditToolStripMenuItem.Image = CType(resources.GetObject("PositionEditToolStripMenuItem.Image"), System.Drawing.Image)
        Me.PositionEditToolStripMenuItem.Name = "PositionEditToolStripMenuItem"
        Me.PositionEditToolStripMenuItem.Size = New System.Drawing.Size(155, 22)
        Me.PositionEditToolStripMenuItem.Text = "PositionEdit"
        '
        'PartListToolStripMenuItem
        '
        Me.PartListToolStripMenuItem.Image = CType(resources.GetObject("PartListToolStripMenuItem.Image"), System.Drawing.Image)
        Me.PartListToolStripMenuItem.Name = "PartListToolStripMenuItem"
        Me.PartListToolStripMenuItem.Size = New System.Drawing.Size(155, 22)
        Me.PartListToolStripMenuItem.Text = "PartList"
        '
        'ToolsToolStripMenuItem
        '
        Me.ToolsToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.RegistrationToolStripMenuItem, Me.ToolStripSeparator9, Me.OptionsToolStripMenuItem})
        Me.ToolsToolStripMenuItem.Name = "ToolsToolStripMenuItem"
        Me.ToolsToolStripMenuItem.Size = New System.Drawing.Size(48, 20)
        Me.ToolsToolStripMenuItem.Text = "&Tools"
        '
        'RegistrationToolStripMenuItem
        '
        Me.RegistrationToolStripMenuItem.Name = "RegistrationToolStripMenuItem"
        Me.RegistrationToolStripMenuItem.Size = New System.Drawing.Size(137, 22)
        Me.RegistrationToolStripMenuItem.Text = "Registration"
        '
        'ToolStripSeparator9
        '
        Me.ToolStripSeparator9.Name = "ToolStripSeparator9"
        Me.ToolStripSeparator9.Size = New System.Drawing.Size(134, 6)
        '
        'OptionsToolStripMenuItem
        '
        Me.OptionsToolStripMenuItem.Name = "OptionsToolStripMenuItem"
        Me.OptionsToolStripMenuItem.Size = New System.Drawing.Size(137, 22)
        Me.OptionsToolStripMenuItem.Text = "&Options"
        '
        'HelpToolStripMenuItem
        '
        Me.HelpToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ContentsToolStripMenuItem, Me.ContactToolStripMenuItem, Me.EMailToolStripMenuItem, Me.WebToolStripMenuItem, Me.toolStripSeparator8, Me.AboutToolStripMenuItem, Me.ToolStripSeparator7, Me.BRALogToolStripMenuItem})
        Me.HelpToolStripMenuItem.Name = "HelpToolStripMenuItem"
        Me.HelpToolStripMenuItem.Size = New System.Drawing.Size(24, 20)
        Me.HelpToolStripMenuItem.Text = "?"
        '
        'ContentsToolStripMenuItem
        '
        Me.ContentsToolStripMenuItem.Image = CType(resources.GetObject("ContentsToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ContentsToolStripMenuItem.Name = "ContentsToolStripMenuItem"
        Me.ContentsToolStripMenuItem.Size = New System.Drawing.Size(127, 22)
        Me.ContentsToolStripMenuItem.Text = "&Contents"
        '
        'ContactToolStripMenuItem
        '
        Me.ContactToolStripMenuItem.Name = "ContactToolStripMenuItem"
        Me.ContactToolStripMenuItem.Size = New System.Drawing.Size(127, 22)
        Me.ContactToolStripMenuItem.Text = "Contact"
        '
        'EMailToolStripMenuItem
        '
        Me.EMailToolStripMenuItem.Image = CType(resources.GetObject("EMailToolStripMenuItem.Image"), System.Drawing.Image)
        Me.EMailToolStripMenuItem.Name = "EMailToolStripMenuItem"
        Me.EMailToolStripMenuItem.Size = New System.Drawing.Size(127, 22)
        Me.EMailToolStripMenuItem.Text = "EMail"
        '
        'WebToolStripMenuItem
        '
        Me.WebToolStripMenuItem.Image = CType(resources.GetObject("WebToolStripMenuItem.Image"), System.Drawing.Image)
        Me.WebToolStripMenuItem.Name = "WebToolStripMenuItem"
        Me.WebToolStripMenuItem.Size = New System.Drawing.Size(127, 22)
        Me.WebToolStripMenuItem.Text = "Web"
        '
        'toolStripSeparator8
        '
        Me.toolStripSeparator8.Name = "toolStripSeparator8"
        Me.toolStripSeparator8.Size = New System.Drawing.Size(124, 6)
        '
        'AboutToolStripMenuItem
        '
        Me.AboutToolStripMenuItem.Name = "AboutToolStripMenuItem"
        Me.AboutToolStripMenuItem.Size = New System.Drawing.Size(127, 22)
        Me.AboutToolStripMenuItem.Text = "&About..."
        '
        'ToolStripSeparator7
        '
        Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
        Me.ToolStripSeparator7.Size = New System.Drawing.Size(124, 6)
        '
        'BRALogToolStripMenuItem
        '
        Me.BRALogToolStripMenuItem.Name = "BRALogToolStripMenuItem"
        Me.BRALogToolStripMenuItem.Size = New System.Drawing.Size(127, 22)
        Me.BRALogToolStripMenuItem.Text = "BRA - Log"
        '
        'PLUSToolStripMenuItem
        '
        Me.PLUSToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.PlusOptionsToolStripMenuItem, Me.ArticleNumbersToolStripMenuItem})
        Me.PLUSToolStripMenuItem.Name = "PLUSToolStripMenuItem"
        Me.PLUSToolStripMenuItem.Size = New System.Drawing.Size(46, 20)
        Me.PLUSToolStripMenuItem.Text = "PLUS"
        '
        'PlusOptionsToolStripMenuItem
        '
        Me.PlusOptionsToolStripMenuItem.Name = "PlusOptionsToolStripMenuItem"
        Me.PlusOptionsToolStripMenuItem.Size = New System.Drawing.Size(158, 22)
        Me.PlusOptionsToolStripMenuItem.Text = "Options"
        '
        'ArticleNumbersToolStripMenuItem
        '
        Me.ArticleNumbersToolStripMenuItem.Name = "ArticleNumbersToolStripMenuItem"
        Me.ArticleNumbersToolStripMenuItem.Size = New System.Drawing.Size(158, 22)
        Me.ArticleNumbersToolStripMenuItem.Text = "Article numbers"
        '
        'ToolStripMain
        '
        Me.ToolStripMain.Dock = System.Windows.Forms.DockStyle.None
        Me.ToolStripMain.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStripMain.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsbNew, Me.tsbOpen, Me.tsbSave, Me.ToolStripSeparator2, Me.tsbPrint, Me.tsbPreView, Me.toolStripSeparator, Me.tsbPExpl, Me.tsbViewEdit, Me.toolStripSeparator1, Me.tsbBRAData, Me.tsbInternalForces, Me.tsbPartList, Me.PlusVersionBtn})
        Me.ToolStripMain.Location = New System.Drawing.Point(3, 24)
        Me.ToolStripMain.Name = "ToolStripMain"
        Me.ToolStripMain.Size = New System.Drawing.Size(251, 25)
        Me.ToolStripMain.TabIndex = 3
        '
        'tsbNew
        '
        Me.tsbNew.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbNew.Image = CType(resources.GetObject("tsbNew.Image"), System.Drawing.Image)
        Me.tsbNew.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbNew.Name = "tsbNew"
        Me.tsbNew.Size = New System.Drawing.Size(23, 22)
        Me.tsbNew.Text = "&New"
        '
        'tsbOpen
        '
        Me.tsbOpen.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbOpen.Image = CType(resources.GetObject("tsbOpen.Image"), System.Drawing.Image)
        Me.tsbOpen.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbOpen.Name = "tsbOpen"
        Me.tsbOpen.Size = New System.Drawing.Size(23, 22)
        Me.tsbOpen.Text = "&Open"
        '
        'tsbSave
        '
        Me.tsbSave.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbSave.Image = CType(resources.GetObject("tsbSave.Image"), System.Drawing.Image)
        Me.tsbSave.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbSave.Name = "tsbSave"
        Me.tsbSave.Size = New System.Drawing.Size(23, 22)
        Me.tsbSave.Text = "&Save"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 25)
        '
        'tsbPrint
        '
        Me.tsbPrint.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbPrint.Image = CType(resources.GetObject("tsbPrint.Image"), System.Drawing.Image)
        Me.tsbPrint.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbPrint.Name = "tsbPrint"
        Me.tsbPrint.Size = New System.Drawing.Size(23, 22)
        Me.tsbPrint.Text = "&Print"
        '
        'tsbPreView
        '
        Me.tsbPreView.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbPreView.Image = CType(resources.GetObject("tsbPreView.Image"), System.Drawing.Image)
        Me.tsbPreView.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbPreView.Name = "tsbPreView"
        Me.tsbPreView.Size = New System.Drawing.Size(23, 22)
        Me.tsbPreView.Text = "ToolStripButton10"
        '
        'toolStripSeparator
        '
        Me.toolStripSeparator.Name = "toolStripSeparator"
        Me.toolStripSeparator.Size = New System.Drawing.Size(6, 25)
        '
        'tsbPExpl
        '
        Me.tsbPExpl.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbPExpl.Image = CType(resources.GetObject("tsbPExpl.Image"), System.Drawing.Image)
        Me.tsbPExpl.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbPExpl.Name = "tsbPExpl"
        Me.tsbPExpl.Size = New System.Drawing.Size(23, 22)
        Me.tsbPExpl.Text = "C&ut"
        '
        'tsbViewEdit
        '
        Me.tsbViewEdit.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbViewEdit.Image = CType(resources.GetObject("tsbViewEdit.Image"), System.Drawing.Image)
        Me.tsbViewEdit.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbViewEdit.Name = "tsbViewEdit"
        Me.tsbViewEdit.Size = New System.Drawing.Size(23, 22)
        Me.tsbViewEdit.Text = "&Copy"
        '
        'toolStripSeparator1
        '
        Me.toolStripSeparator1.Name = "toolStripSeparator1"
        Me.toolStripSeparator1.Size = New System.Drawing.Size(6, 25)
        '
        'tsbBRAData
        '
        Me.tsbBRAData.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbBRAData.Image = CType(resources.GetObject("tsbBRAData.Image"), System.Drawing.Image)
        Me.tsbBRAData.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbBRAData.Name = "tsbBRAData"
        Me.tsbBRAData.Size = New System.Drawing.Size(23, 22)
        Me.tsbBRAData.Text = "&Paste"
        '
        'tsbInternalForces
        '
        Me.tsbInternalForces.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbInternalForces.Image = CType(resources.GetObject("tsbInternalForces.Image"), System.Drawing.Image)
        Me.tsbInternalForces.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbInternalForces.Name = "tsbInternalForces"
        Me.tsbInternalForces.Size = New System.Drawing.Size(23, 22)
        Me.tsbInternalForces.Text = "He&lp"
        '
        'tsbPartList
        '
        Me.tsbPartList.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbPartList.Image = CType(resources.GetObject("tsbPartList.Image"), System.Drawing.Image)
        Me.tsbPartList.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbPartList.Name = "tsbPartList"
        Me.tsbPartList.Size = New System.Drawing.Size(23, 22)
        Me.tsbPartList.Text = "ToolStripButton11"
        '
        'PlusVersionBtn
        '
        Me.PlusVersionBtn.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.PlusVersionBtn.Image = CType(resources.GetObject("PlusVersion"), System.Drawing.Image)
        Me.PlusVersionBtn.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.PlusVersionBtn.Name = "PlusVersionBtn"
        Me.PlusVersionBtn.Size = New System.Drawing.Size(23, 22)
        Me.PlusVersionBtn.Text = "Plus Version"
        '
        'ToolStripGeoCase
        '
        Me.ToolStripGeoCase.Dock = System.Windows.Forms.DockStyle.None
        Me.ToolStripGeoCase.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStripGeoCase.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripButton1, Me.ToolStripButton7})
        Me.ToolStripGeoCase.Location = New System.Drawing.Point(260, 24)
        Me.ToolStripGeoCase.Name = "ToolStripGeoCase"
        Me.ToolStripGeoCase.Size = New System.Drawing.Size(111, 25)
        Me.ToolStripGeoCase.TabIndex = 4
        Me.ToolStripGeoCase.Visible = False
        '
        'ToolStripButton1
        '
        Me.ToolStripButton1.Checked = True
        Me.ToolStripButton1.CheckOnClick = True
        Me.ToolStripButton1.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ToolStripButton1.Image = CType(resources.GetObject("ToolStripButton1.Image"), System.Drawing.Image)
        Me.ToolStripButton1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton1.Name = "ToolStripButton1"
        Me.ToolStripButton1.Size = New System.Drawing.Size(54, 22)
        Me.ToolStripButton1.Tag = "1"
        Me.ToolStripButton1.Text = "Fall 1"
        '
        'ToolStripButton7
        '
        Me.ToolStripButton7.CheckOnClick = True
        Me.ToolStripButton7.Image = CType(resources.GetObject("ToolStripButton7.Image"), System.Drawing.Image)
        Me.ToolStripButton7.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton7.Name = "ToolStripButton7"
        Me.ToolStripButton7.Size = New System.Drawing.Size(54, 22)
        Me.ToolStripButton7.Tag = "7"
        Me.ToolStripButton7.Text = "Fall 2"
        '
        'ToolStripButton2
        '
        Me.ToolStripButton2.CheckOnClick = True
        Me.ToolStripButton2.Image = CType(resources.GetObject("ToolStripButton2.Image"), System.Drawing.Image)
        Me.ToolStripButton2.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton2.Name = "ToolStripButton2"
        Me.ToolStripButton2.Size = New System.Drawing.Size(54, 22)
        Me.ToolStripButton2.Tag = "2"
        Me.ToolStripButton2.Text = "Fall 2"
        '
        'ToolStripButton3
        '
        Me.ToolStripButton3.CheckOnClick = True
        Me.ToolStripButton3.Image = CType(resources.GetObject("ToolStripButton3.Image"), System.Drawing.Image)
        Me.ToolStripButton3.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton3.Name = "ToolStripButton3"
        Me.ToolStripButton3.Size = New System.Drawing.Size(54, 22)
        Me.ToolStripButton3.Tag = "3"
        Me.ToolStripButton3.Text = "Fall 3"
        '
        'ToolStripButton4
        '
        Me.ToolStripButton4.CheckOnClick = True
        Me.ToolStripButton4.Image = CType(resources.GetObject("ToolStripButton4.Image"), System.Drawing.Image)
        Me.ToolStripButton4.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton4.Name = "ToolStripButton4"
        Me.ToolStripButton4.Size = New System.Drawing.Size(54, 22)
        Me.ToolStripButton4.Tag = "4"
        Me.ToolStripButton4.Text = "Fall 4"
        '
        'ToolStripButton5
        '
        Me.ToolStripButton5.CheckOnClick = True
        Me.ToolStripButton5.Image = CType(resources.GetObject("ToolStripButton5.Image"), System.Drawing.Image)
        Me.ToolStripButton5.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton5.Name = "ToolStripButton5"
        Me.ToolStripButton5.Size = New System.Drawing.Size(54, 22)
        Me.ToolStripButton5.Tag = "5"
        Me.ToolStripButton5.Text = "Fall 5"
        '
        'ToolStripButton6
        '
        Me.ToolStripButton6.CheckOnClick = True
        Me.ToolStripButton6.Image = CType(resources.GetObject("ToolStripButton6.Image"), System.Drawing.Image)
        Me.ToolStripButton6.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton6.Name = "ToolStripButton6"
        Me.ToolStripButton6.Size = New System.Drawing.Size(54, 22)
        Me.ToolStripButton6.Tag = "6"
        Me.ToolStripButton6.Text = "Fall 6"
        '
        'ToolStripButton8
        '
        Me.ToolStripButton8.CheckOnClick = True
        Me.ToolStripButton8.Image = CType(resources.GetObject("ToolStripButton8.Image"), System.Drawing.Image)
        Me.ToolStripButton8.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton8.Name = "ToolStripButton8"
        Me.ToolStripButton8.Size = New System.Drawing.Size(54, 22)
        Me.ToolStripButton8.Tag = "8"
        Me.ToolStripButton8.Text = "Fall 8"
        '
        'ToolStripButton9
        '
        Me.ToolStripButton9.CheckOnClick = True
        Me.ToolStripButton9.Image = CType(resources.GetObject("ToolStripButton9.Image"), System.Drawing.Image)
        Me.ToolStripButton9.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton9.Name = "ToolStripButton9"
        Me.ToolStripButton9.Size = New System.Drawing.Size(54, 22)
        Me.ToolStripButton9.Tag = "9"
        Me.ToolStripButton9.Text = "Fall 9"
        '
        'ImgToolBarList
        '
        Me.ImgToolBarList.ImageStream = CType(resources.GetObject("ImgToolBarList.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImgToolBarList.TransparentColor = System.Drawing.Color.Transparent
        Me.ImgToolBarList.Images.SetKeyName(0, "")
        Me.ImgToolBarList.Images.SetKeyName(1, "")
        Me.ImgToolBarList.Images.SetKeyName(2, "")
        Me.ImgToolBarList.Images.SetKeyName(3, "")
        Me.ImgToolBarList.Images.SetKeyName(4, "")
        Me.ImgToolBarList.Images.SetKeyName(5, "")
        Me.ImgToolBarList.Images.SetKeyName(6, "")
        Me.ImgToolBarList.Images.SetKeyName(7, "")
        Me.ImgToolBarList.Images.SetKeyName(8, "")
        Me.ImgToolBarList.Images.SetKeyName(9, "")
        Me.ImgToolBarList.Images.SetKeyName(10, "")
        Me.ImgToolBarList.Images.SetKeyName(11, "")
        Me.ImgToolBarList.Images.SetKeyName(12, "")
        Me.ImgToolBarList.Images.SetKeyName(13, "")
        Me.ImgToolBarList.Images.SetKeyName(14, "")
        '
        'ImgToolbarCase
        '
        Me.ImgToolbarCase.ImageStream = CType(resources.GetObject("ImgToolbarCase.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImgToolbarCase.TransparentColor = System.Drawing.Color.Transparent
        Me.ImgToolbarCase.Images.SetKeyName(0, "")
        Me.ImgToolbarCase.Images.SetKeyName(1, "")
        Me.ImgToolbarCase.Images.SetKeyName(2, "")
        Me.ImgToolbarCase.Images.SetKeyName(3, "")
        Me.ImgToolbarCase.Images.SetKeyName(4, "")
        Me.ImgToolbarCase.Images.SetKeyName(5, "")
        Me.ImgToolbarCase.Images.SetKeyName(6, "")
        Me.ImgToolbarCase.Images.SetKeyName(7, "")
        Me.ImgToolbarCase.Images.SetKeyName(8, "")
        '
        'mnuT10
        '
        Me.mnuT10.Index = 1
        Me.mnuT10.Text = "10 mm"
        '
        'mnuT0
        '
        Me.mnuT0.Index = 0
        Me.mnuT0.Text = "0 mm"
        '
        'ContextMenu_BuiltInTolerance
        '
        Me.ContextMenu_BuiltInTolerance.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuT0, Me.mnuT10, Me.mnuT20, Me.mnuT30})
        '
        'mnuT20
        '
        Me.mnuT20.Index = 2
        Me.mnuT20.Text = "20 mm"
        '
        'mnuT30
        '
        Me.mnuT30.Index = 3
        Me.mnuT30.Text = "30 mm"
        '
        'mnu_BRA2002
        '
        Me.mnu_BRA2002.Index = 1
        Me.mnu_BRA2002.Text = "BRA 2002"
        '
        'ProjectTreeViewImageList
        '
        Me.ProjectTreeViewImageList.ImageStream = CType(resources.GetObject("ProjectTreeViewImageList.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ProjectTreeViewImageList.TransparentColor = System.Drawing.Color.Transparent
        Me.ProjectTreeViewImageList.Images.SetKeyName(0, "")
        Me.ProjectTreeViewImageList.Images.SetKeyName(1, "")
        Me.ProjectTreeViewImageList.Images.SetKeyName(2, "")
        Me.ProjectTreeViewImageList.Images.SetKeyName(3, "")
        Me.ProjectTreeViewImageList.Images.SetKeyName(4, "")
        Me.ProjectTreeViewImageList.Images.SetKeyName(5, "")
        Me.ProjectTreeViewImageList.Images.SetKeyName(6, "")
        '
        'mnuA4
        '
        Me.mnuA4.Index = 0
        Me.mnuA4.Text = "A4"
        '
        'ContextMenu_A4
        '
        Me.ContextMenu_A4.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuA4})
        '
        'mnu_BRA2005
        '
        Me.mnu_BRA2005.Index = 0
        Me.mnu_BRA2005.Text = "BRA 2005"
        '
        'ContextMenu_BRATyp
        '
        Me.ContextMenu_BRATyp.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnu_BRA2005, Me.mnu_BRA2002})
        '
        'ImgMnuList
        '
        Me.ImgMnuList.ImageStream = CType(resources.GetObject("ImgMnuList.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImgMnuList.TransparentColor = System.Drawing.Color.Silver
        Me.ImgMnuList.Images.SetKeyName(0, "")
        Me.ImgMnuList.Images.SetKeyName(1, "")
        Me.ImgMnuList.Images.SetKeyName(2, "")
        Me.ImgMnuList.Images.SetKeyName(3, "")
        Me.ImgMnuList.Images.SetKeyName(4, "")
        Me.ImgMnuList.Images.SetKeyName(5, "")
        Me.ImgMnuList.Images.SetKeyName(6, "")
        Me.ImgMnuList.Images.SetKeyName(7, "")
        Me.ImgMnuList.Images.SetKeyName(8, "")
        Me.ImgMnuList.Images.SetKeyName(9, "")
        Me.ImgMnuList.Images.SetKeyName(10, "")
        Me.ImgMnuList.Images.SetKeyName(11, "")
        Me.ImgMnuList.Images.SetKeyName(12, "")
        Me.ImgMnuList.Images.SetKeyName(13, "")
        Me.ImgMnuList.Images.SetKeyName(14, "")
        Me.ImgMnuList.Images.SetKeyName(15, "")
        Me.ImgMnuList.Images.SetKeyName(16, "")
        Me.ImgMnuList.Images.SetKeyName(17, "")
        Me.ImgMnuList.Images.SetKeyName(18, "")
        Me.ImgMnuList.Images.SetKeyName(19, "")
        Me.ImgMnuList.Images.SetKeyName(20, "")
        Me.ImgMnuList.Images.SetKeyName(21, "")
        Me.ImgMnuList.Images.SetKeyName(22, "")
        Me.ImgMnuList.Images.SetKeyName(23, "")
        Me.ImgMnuList.Images.SetKeyName(24, "")
        Me.ImgMnuList.Images.SetKeyName(25, "")
        Me.ImgMnuList.Images.SetKeyName(26, "")
        '
        'PrintPreviewDialog1
        '
        Me.PrintPreviewDialog1.AutoScrollMargin = New System.Drawing.Size(0, 0)
        Me.PrintPreviewDialog1.AutoScrollMinSize = New System.Drawing.Size(0, 0)
        Me.PrintPreviewDialog1.ClientSize = New System.Drawing.Size(800, 600)
        Me.PrintPreviewDialog1.Document = Me.PrintDocument1
        Me.PrintPreviewDialog1.Enabled = True
        Me.PrintPreviewDialog1.Icon = CType(resources.GetObject("PrintPreviewDialog1.Icon"), System.Drawing.Icon)
        Me.PrintPreviewDialog1.Name = "PrintPreviewDialog1"
        Me.PrintPreviewDialog1.Visible = False
        '
        'ProjectToolBarImageList
        '
        Me.ProjectToolBarImageList.ImageStream = CType(resources.GetObject("ProjectToolBarImageList.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ProjectToolBarImageList.TransparentColor = System.Drawing.Color.Transparent
        Me.ProjectToolBarImageList.Images.SetKeyName(0, "")
        Me.ProjectToolBarImageList.Images.SetKeyName(1, "")
        Me.ProjectToolBarImageList.Images.SetKeyName(2, "")
        Me.ProjectToolBarImageList.Images.SetKeyName(3, "")
        Me.ProjectToolBarImageList.Images.SetKeyName(4, "")
        Me.ProjectToolBarImageList.Images.SetKeyName(5, "")
        Me.ProjectToolBarImageList.Images.SetKeyName(6, "")
        '
        'ContextMenuStripBRATyp
        '
        Me.ContextMenuStripBRATyp.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.BRA2005ToolStripMenuItem, Me.BRA2002ToolStripMenuItem})
        Me.ContextMenuStripBRATyp.Name = "ContextMenuStripBRATyp"
        Me.ContextMenuStripBRATyp.Size = New System.Drawing.Size(124, 48)
        '
        'BRA2005ToolStripMenuItem
        '
        Me.BRA2005ToolStripMenuItem.Name = "BRA2005ToolStripMenuItem"
        Me.BRA2005ToolStripMenuItem.Size = New System.Drawing.Size(123, 22)
        Me.BRA2005ToolStripMenuItem.Text = "BRA 2005"
        '
        'BRA2002ToolStripMenuItem
        '
        Me.BRA2002ToolStripMenuItem.Name = "BRA2002ToolStripMenuItem"
        Me.BRA2002ToolStripMenuItem.Size = New System.Drawing.Size(123, 22)
        Me.BRA2002ToolStripMenuItem.Text = "BRA 2002"
        '
        'ContextMenuStripA4
        '
        Me.ContextMenuStripA4.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.A4ToolStripMenuItem})
        Me.ContextMenuStripA4.Name = "ContextMenuStripA4"
        Me.ContextMenuStripA4.Size = New System.Drawing.Size(89, 26)
        '
        'A4ToolStripMenuItem
        '
        Me.A4ToolStripMenuItem.Name = "A4ToolStripMenuItem"
        Me.A4ToolStripMenuItem.Size = New System.Drawing.Size(88, 22)
        Me.A4ToolStripMenuItem.Text = "A4"
        '
        'ContextMenuStripTolerance
        '
        Me.ContextMenuStripTolerance.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem0mm, Me.ToolStripMenuItem10mm, Me.ToolStripMenuItem20mm, Me.ToolStripMenuItem30mm})
        Me.ContextMenuStripTolerance.Name = "ContextMenuStripTolerance"
        Me.ContextMenuStripTolerance.Size = New System.Drawing.Size(112, 92)
        '
        'ToolStripMenuItem0mm
        '
        Me.ToolStripMenuItem0mm.Name = "ToolStripMenuItem0mm"
        Me.ToolStripMenuItem0mm.Size = New System.Drawing.Size(111, 22)
        Me.ToolStripMenuItem0mm.Text = "0 mm"
        '
        'ToolStripMenuItem10mm
        '
        Me.ToolStripMenuItem10mm.Name = "ToolStripMenuItem10mm"
        Me.ToolStripMenuItem10mm.Size = New System.Drawing.Size(111, 22)
        Me.ToolStripMenuItem10mm.Text = "10 mm"
        '
        'ToolStripMenuItem20mm
        '
        Me.ToolStripMenuItem20mm.Name = "ToolStripMenuItem20mm"
        Me.ToolStripMenuItem20mm.Size = New System.Drawing.Size(111, 22)
        Me.ToolStripMenuItem20mm.Text = "20 mm"
        '
        'ToolStripMenuItem30mm
        '
        Me.ToolStripMenuItem30mm.Name = "ToolStripMenuItem30mm"
        Me.ToolStripMenuItem30mm.Size = New System.Drawing.Size(111, 22)
        Me.ToolStripMenuItem30mm.Text = "30 mm"
        '
        'frmMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1021, 762)
        Me.Controls.Add(Me.ToolStripContainer1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(16, 800)
        Me.Name = "frmMain"
        Me.Text = "Main-Window"
        Me.ToolStripContainer1.BottomToolStripPanel.ResumeLayout(False)
        Me.ToolStripContainer1.BottomToolStripPanel.PerformLayout()
        Me.ToolStripContainer1.ContentPanel.ResumeLayout(False)
        Me.ToolStripContainer1.TopToolStripPanel.ResumeLayout(False)
        Me.ToolStripContainer1.TopToolStripPanel.PerformLayout()
        Me.ToolStripContainer1.ResumeLayout(False)
        Me.ToolStripContainer1.PerformLayout()
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        Me.SplitContainer1.ResumeLayout(False)
        Me.SplitContainer2.ResumeLayout(False)
        Me.PanelManagement.ResumeLayout(False)
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.ToolStripMain.ResumeLayout(False)
        Me.ToolStripMain.PerformLayout()
        Me.ToolStripGeoCase.ResumeLayout(False)
        Me.ToolStripGeoCase.PerformLayout()
        Me.ContextMenuStripBRATyp.ResumeLayout(False)
        Me.ContextMenuStripA4.ResumeLayout(False)
        Me.ContextMenuStripTolerance.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
