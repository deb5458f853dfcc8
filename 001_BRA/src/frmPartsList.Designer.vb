<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPartsList
    Inherits System.Windows.Forms.Form

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmPartsList))
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.DataGrid_BRASum = New System.Windows.Forms.DataGrid
        Me.SplitterH = New System.Windows.Forms.Splitter
        Me.DataGrid_Pos = New System.Windows.Forms.DataGrid
        Me.PrintPreviewControl1 = New System.Windows.Forms.PrintPreviewControl
        Me.ImgToolBarList = New System.Windows.Forms.ImageList(Me.components)
        Me.ToolBar1 = New System.Windows.Forms.ToolBar
        Me.TBB_Back = New System.Windows.Forms.ToolBarButton
        Me.TBB_Print = New System.Windows.Forms.ToolBarButton
        Me.TBB_PreView = New System.Windows.Forms.ToolBarButton
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        CType(Me.DataGrid_BRASum, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataGrid_Pos, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.Panel2)
        Me.Panel1.Controls.Add(Me.SplitterH)
        Me.Panel1.Controls.Add(Me.DataGrid_Pos)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 28)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(544, 326)
        Me.Panel1.TabIndex = 0
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.DataGrid_BRASum)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel2.Location = New System.Drawing.Point(0, 154)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(544, 172)
        Me.Panel2.TabIndex = 2
        '
        'DataGrid_BRASum
        '
        Me.DataGrid_BRASum.AllowSorting = False
        Me.DataGrid_BRASum.AlternatingBackColor = System.Drawing.Color.Lavender
        Me.DataGrid_BRASum.BackColor = System.Drawing.Color.WhiteSmoke
        Me.DataGrid_BRASum.BackgroundColor = System.Drawing.Color.LightGray
        Me.DataGrid_BRASum.CaptionBackColor = System.Drawing.Color.LightSteelBlue
        Me.DataGrid_BRASum.CaptionFont = New System.Drawing.Font("Microsoft Sans Serif", 8.0!)
        Me.DataGrid_BRASum.CaptionForeColor = System.Drawing.Color.MidnightBlue
        Me.DataGrid_BRASum.CaptionText = "BRA - Zusammenfassung"
        Me.DataGrid_BRASum.DataMember = ""
        Me.DataGrid_BRASum.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGrid_BRASum.FlatMode = True
        Me.DataGrid_BRASum.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!)
        Me.DataGrid_BRASum.ForeColor = System.Drawing.Color.MidnightBlue
        Me.DataGrid_BRASum.GridLineColor = System.Drawing.Color.Gainsboro
        Me.DataGrid_BRASum.GridLineStyle = System.Windows.Forms.DataGridLineStyle.None
        Me.DataGrid_BRASum.HeaderBackColor = System.Drawing.Color.RoyalBlue
        Me.DataGrid_BRASum.HeaderFont = New System.Drawing.Font("Microsoft Sans Serif", 8.0!)
        Me.DataGrid_BRASum.HeaderForeColor = System.Drawing.Color.WhiteSmoke
        Me.DataGrid_BRASum.LinkColor = System.Drawing.Color.Teal
        Me.DataGrid_BRASum.Location = New System.Drawing.Point(0, 0)
        Me.DataGrid_BRASum.Name = "DataGrid_BRASum"
        Me.DataGrid_BRASum.ParentRowsBackColor = System.Drawing.Color.Gainsboro
        Me.DataGrid_BRASum.ParentRowsForeColor = System.Drawing.Color.MidnightBlue
        Me.DataGrid_BRASum.RowHeadersVisible = False
        Me.DataGrid_BRASum.SelectionBackColor = System.Drawing.Color.CadetBlue
        Me.DataGrid_BRASum.SelectionForeColor = System.Drawing.Color.WhiteSmoke
        Me.DataGrid_BRASum.Size = New System.Drawing.Size(544, 172)
        Me.DataGrid_BRASum.TabIndex = 3
        '
        'SplitterH
        '
        Me.SplitterH.Dock = System.Windows.Forms.DockStyle.Top
        Me.SplitterH.Location = New System.Drawing.Point(0, 150)
        Me.SplitterH.Name = "SplitterH"
        Me.SplitterH.Size = New System.Drawing.Size(544, 4)
        Me.SplitterH.TabIndex = 1
        Me.SplitterH.TabStop = False
        '
        'DataGrid_Pos
        '
        Me.DataGrid_Pos.AllowSorting = False
        Me.DataGrid_Pos.AlternatingBackColor = System.Drawing.Color.Lavender
        Me.DataGrid_Pos.BackColor = System.Drawing.Color.WhiteSmoke
        Me.DataGrid_Pos.BackgroundColor = System.Drawing.Color.LightGray
        Me.DataGrid_Pos.CaptionBackColor = System.Drawing.Color.LightSteelBlue
        Me.DataGrid_Pos.CaptionFont = New System.Drawing.Font("Microsoft Sans Serif", 8.0!)
        Me.DataGrid_Pos.CaptionForeColor = System.Drawing.Color.MidnightBlue
        Me.DataGrid_Pos.CaptionText = "Einzelpositionen"
        Me.DataGrid_Pos.DataMember = ""
        Me.DataGrid_Pos.Dock = System.Windows.Forms.DockStyle.Top
        Me.DataGrid_Pos.FlatMode = True
        Me.DataGrid_Pos.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!)
        Me.DataGrid_Pos.ForeColor = System.Drawing.Color.MidnightBlue
        Me.DataGrid_Pos.GridLineColor = System.Drawing.Color.Gainsboro
        Me.DataGrid_Pos.GridLineStyle = System.Windows.Forms.DataGridLineStyle.None
        Me.DataGrid_Pos.HeaderBackColor = System.Drawing.Color.RoyalBlue
        Me.DataGrid_Pos.HeaderFont = New System.Drawing.Font("Microsoft Sans Serif", 8.0!)
        Me.DataGrid_Pos.HeaderForeColor = System.Drawing.Color.WhiteSmoke
        Me.DataGrid_Pos.LinkColor = System.Drawing.Color.Teal
        Me.DataGrid_Pos.Location = New System.Drawing.Point(0, 0)
        Me.DataGrid_Pos.Name = "DataGrid_Pos"
        Me.DataGrid_Pos.ParentRowsBackColor = System.Drawing.Color.Gainsboro
        Me.DataGrid_Pos.ParentRowsForeColor = System.Drawing.Color.MidnightBlue
        Me.DataGrid_Pos.RowHeadersVisible = False
        Me.DataGrid_Pos.SelectionBackColor = System.Drawing.Color.CadetBlue
        Me.DataGrid_Pos.SelectionForeColor = System.Drawing.Color.WhiteSmoke
        Me.DataGrid_Pos.Size = New System.Drawing.Size(544, 150)
        Me.DataGrid_Pos.TabIndex = 0
        '
        'PrintPreviewControl1
        '
        Me.PrintPreviewControl1.AutoZoom = False
        Me.PrintPreviewControl1.BackColor = System.Drawing.SystemColors.Control
        Me.PrintPreviewControl1.Location = New System.Drawing.Point(292, 12)
        Me.PrintPreviewControl1.Name = "PrintPreviewControl1"
        Me.PrintPreviewControl1.Size = New System.Drawing.Size(8, 8)
        Me.PrintPreviewControl1.TabIndex = 7
        Me.PrintPreviewControl1.TabStop = False
        Me.PrintPreviewControl1.Visible = False
        Me.PrintPreviewControl1.Zoom = 0.3!
        '
        'ImgToolBarList
        '
        Me.ImgToolBarList.ImageSize = New System.Drawing.Size(16, 16)
        Me.ImgToolBarList.ImageStream = CType(resources.GetObject("ImgToolBarList.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImgToolBarList.TransparentColor = System.Drawing.Color.Transparent
        '
        'ToolBar1
        '
        Me.ToolBar1.Appearance = System.Windows.Forms.ToolBarAppearance.Flat
        Me.ToolBar1.Buttons.AddRange(New System.Windows.Forms.ToolBarButton() {Me.TBB_Back, Me.TBB_Print, Me.TBB_PreView})
        Me.ToolBar1.DropDownArrows = True
        Me.ToolBar1.ImageList = Me.ImgToolBarList
        Me.ToolBar1.Location = New System.Drawing.Point(0, 0)
        Me.ToolBar1.Name = "ToolBar1"
        Me.ToolBar1.ShowToolTips = True
        Me.ToolBar1.Size = New System.Drawing.Size(544, 28)
        Me.ToolBar1.TabIndex = 10
        '
        'TBB_Back
        '
        Me.TBB_Back.ImageIndex = 0
        Me.TBB_Back.Tag = "TBB_Back"
        '
        'TBB_Print
        '
        Me.TBB_Print.ImageIndex = 1
        Me.TBB_Print.Tag = "TBB_Print"
        '
        'TBB_PreView
        '
        Me.TBB_PreView.ImageIndex = 2
        Me.TBB_PreView.Tag = "TBB_PreView"
        '
        'frmPartsList
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(544, 354)
        Me.Controls.Add(Me.PrintPreviewControl1)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.ToolBar1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmPartsList"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Stückliste"
        Me.Panel1.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        CType(Me.DataGrid_BRASum, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGrid_Pos, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents SplitterH As System.Windows.Forms.Splitter
    Friend WithEvents DataGrid_Pos As System.Windows.Forms.DataGrid
    Friend WithEvents PrintPreviewControl1 As System.Windows.Forms.PrintPreviewControl
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents DataGrid_BRASum As System.Windows.Forms.DataGrid
    Friend WithEvents ImgToolBarList As System.Windows.Forms.ImageList
    Friend WithEvents ToolBar1 As System.Windows.Forms.ToolBar
    Friend WithEvents TBB_Back As System.Windows.Forms.ToolBarButton
    Friend WithEvents TBB_Print As System.Windows.Forms.ToolBarButton
    Friend WithEvents TBB_PreView As System.Windows.Forms.ToolBarButton
End Class
