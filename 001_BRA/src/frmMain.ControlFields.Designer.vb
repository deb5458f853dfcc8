Imports SellaVia.Windows
Partial Class frmMain
    Inherits System.Windows.Forms.Form

    Friend WithEvents tsbBRAData As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbInternalForces As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbPartList As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripGeoCase As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolStripButton1 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton2 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton3 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton4 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton5 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton6 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton7 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton8 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton9 As System.Windows.Forms.ToolStripButton
    Friend WithEvents PanelInput As System.Windows.Forms.Panel
    Friend WithEvents Splitter_V As System.Windows.Forms.Splitter
    Friend WithEvents PanelManagement As System.Windows.Forms.Panel
    Friend WithEvents PanelProjectManagement As System.Windows.Forms.Panel
    Friend WithEvents ProjectManagementCloseLabel As SellaVia.Windows.CloseLabel
    Friend WithEvents ImgToolBarList As System.Windows.Forms.ImageList
    Friend WithEvents ImgToolbarCase As System.Windows.Forms.ImageList
    Friend WithEvents mnuT10 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuT0 As System.Windows.Forms.MenuItem
    Friend WithEvents ContextMenu_BuiltInTolerance As System.Windows.Forms.ContextMenu
    Friend WithEvents mnuT20 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuT30 As System.Windows.Forms.MenuItem
    Friend WithEvents mnu_BRA2002 As System.Windows.Forms.MenuItem
    Public WithEvents ProjectTreeViewImageList As System.Windows.Forms.ImageList
    Friend WithEvents mnuA4 As System.Windows.Forms.MenuItem
    Friend WithEvents ContextMenu_A4 As System.Windows.Forms.ContextMenu
    Friend WithEvents mnu_BRA2005 As System.Windows.Forms.MenuItem
    Friend WithEvents ContextMenu_BRATyp As System.Windows.Forms.ContextMenu
    Friend WithEvents ImgMnuList As System.Windows.Forms.ImageList
    Friend WithEvents PrintPreviewDialog1 As System.Windows.Forms.PrintPreviewDialog
    Friend WithEvents PrintDocument1 As System.Drawing.Printing.PrintDocument
    Friend WithEvents ProjectToolBarImageList As System.Windows.Forms.ImageList
    Friend WithEvents RegistrationToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator9 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents ToolStripStatusLabel1 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolStripProgressBar1 As System.Windows.Forms.ToolStripProgressBar
    Friend WithEvents ToolStripStatusLabelNorm As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolStripStatusTypeDesignExamination As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolStripStatusLabelTolerance As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolStripStatusLabelHighGradeReinf As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolStripStatusLabelDate As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ContextMenuStripBRATyp As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents BRA2005ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BRA2002ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ContextMenuStripA4 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents A4ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ContextMenuStripTolerance As System.Windows.Forms.ContextMenuStrip
End Class
