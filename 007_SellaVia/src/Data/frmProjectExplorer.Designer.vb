Namespace Data
    <Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
    Partial Class frmProjectExplorer
        Inherits System.Windows.Forms.Form

        'Form overrides dispose to clean up the component list.
        <System.Diagnostics.DebuggerNonUserCode()> _
        Protected Overrides Sub Dispose(ByVal disposing As Boolean)
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
            MyBase.Dispose(disposing)
        End Sub
        Friend WithEvents ToolBar1 As System.Windows.Forms.ToolBar
        Friend WithEvents tbbNewComponent As System.Windows.Forms.ToolBarButton
        Friend WithEvents tbbNewPosition As System.Windows.Forms.ToolBarButton
        Friend WithEvents tbbDelete As System.Windows.Forms.ToolBarButton
        Friend WithEvents tbbCut As System.Windows.Forms.ToolBarButton
        Friend WithEvents tbbCopy As System.Windows.Forms.ToolBarButton
        Friend WithEvents tbbInsert As System.Windows.Forms.ToolBarButton
        Friend WithEvents TreeView1 As System.Windows.Forms.TreeView

        'Required by the Windows Form Designer
        Private components As System.ComponentModel.IContainer

        <System.Diagnostics.DebuggerStepThrough()> _
        Private Sub InitializeComponent()
            Me.ToolBar1 = New System.Windows.Forms.ToolBar
            Me.tbbNewComponent = New System.Windows.Forms.ToolBarButton
            Me.tbbNewPosition = New System.Windows.Forms.ToolBarButton
            Me.tbbDelete = New System.Windows.Forms.ToolBarButton
            Me.tbbCut = New System.Windows.Forms.ToolBarButton
            Me.tbbCopy = New System.Windows.Forms.ToolBarButton
            Me.tbbInsert = New System.Windows.Forms.ToolBarButton
            Me.TreeView1 = New System.Windows.Forms.TreeView
            Me.SuspendLayout()
            '
            'ToolBar1
            '
            Me.ToolBar1.Appearance = System.Windows.Forms.ToolBarAppearance.Flat
            Me.ToolBar1.Buttons.AddRange(New System.Windows.Forms.ToolBarButton() {Me.tbbNewComponent, Me.tbbNewPosition, Me.tbbDelete, Me.tbbCut, Me.tbbCopy, Me.tbbInsert})
            Me.ToolBar1.Divider = False
            Me.ToolBar1.DropDownArrows = True
            Me.ToolBar1.Name = "ToolBar1"
            Me.ToolBar1.ShowToolTips = True
            Me.ToolBar1.TabIndex = 0
            '
            'tool bar buttons: the image index is the index in frmMain's ProjectToolBarImageList
            '
            Me.tbbNewComponent.ImageIndex = 0
            Me.tbbNewComponent.Name = "tbbNewComponent"
            Me.tbbNewComponent.ToolTipText = "Neues Bauteil"
            Me.tbbNewPosition.ImageIndex = 1
            Me.tbbNewPosition.Name = "tbbNewPosition"
            Me.tbbNewPosition.ToolTipText = "Neue Position"
            Me.tbbDelete.ImageIndex = 2
            Me.tbbDelete.Name = "tbbDelete"
            Me.tbbDelete.ToolTipText = "Löschen"
            Me.tbbCut.ImageIndex = 3
            Me.tbbCut.Name = "tbbCut"
            Me.tbbCut.ToolTipText = "Ausschneiden"
            Me.tbbCopy.ImageIndex = 4
            Me.tbbCopy.Name = "tbbCopy"
            Me.tbbCopy.ToolTipText = "Kopieren"
            Me.tbbInsert.ImageIndex = 5
            Me.tbbInsert.Name = "tbbInsert"
            Me.tbbInsert.ToolTipText = "Einfügen"
            '
            'TreeView1
            '
            Me.TreeView1.Dock = System.Windows.Forms.DockStyle.Fill
            Me.TreeView1.HideSelection = False
            Me.TreeView1.Name = "TreeView1"
            Me.TreeView1.TabIndex = 1
            '
            'frmProjectExplorer
            '
            Me.ClientSize = New System.Drawing.Size(200, 400)
            Me.Controls.Add(Me.TreeView1)
            Me.Controls.Add(Me.ToolBar1)
            Me.Name = "frmProjectExplorer"
            Me.ShowInTaskbar = False
            Me.Text = "Projekt-Explorer"
            Me.ResumeLayout(False)
            Me.PerformLayout()

        End Sub
    End Class
End Namespace
