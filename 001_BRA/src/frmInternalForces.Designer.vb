<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmInternalForces
    Inherits System.Windows.Forms.Form

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
            If disposing Then
                If Not (components Is Nothing) Then
                    components.Dispose()
                End If
            End If
            MyBase.Dispose(disposing)
        End Sub

        'Wird vom Windows Form-Designer benötigt.
        Private components As System.ComponentModel.IContainer

        Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
        Friend WithEvents ToolBar1 As System.Windows.Forms.ToolBar
        Friend WithEvents WindowTopMost As System.Windows.Forms.ToolBarButton
        Friend WithEvents PanelDataGrid As System.Windows.Forms.Panel
        Friend WithEvents DataGrid2 As System.Windows.Forms.DataGrid
        Friend WithEvents Splitter1 As System.Windows.Forms.Splitter
        Friend WithEvents DataGrid1 As System.Windows.Forms.DataGrid
        Friend WithEvents CBox_CurrentBearing As System.Windows.Forms.ComboBox
        Friend WithEvents lblBearing As System.Windows.Forms.Label

        'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
        'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
        'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
        <System.Diagnostics.DebuggerStepThrough()> _
        Private Sub InitializeComponent()
            Me.components = New System.ComponentModel.Container()
            Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmInternalForces))
            Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
            Me.ToolBar1 = New System.Windows.Forms.ToolBar()
            Me.WindowTopMost = New System.Windows.Forms.ToolBarButton()
            Me.PanelDataGrid = New System.Windows.Forms.Panel()
            Me.DataGrid2 = New System.Windows.Forms.DataGrid()
            Me.Splitter1 = New System.Windows.Forms.Splitter()
            Me.DataGrid1 = New System.Windows.Forms.DataGrid()
            Me.CBox_CurrentBearing = New System.Windows.Forms.ComboBox()
            Me.lblBearing = New System.Windows.Forms.Label()
            Me.PanelDataGrid.SuspendLayout()
            CType(Me.DataGrid2, System.ComponentModel.ISupportInitialize).BeginInit()
            CType(Me.DataGrid1, System.ComponentModel.ISupportInitialize).BeginInit()
            Me.SuspendLayout()
            '
            'ImageList1
            '
            Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
            Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
            Me.ImageList1.Images.SetKeyName(0, "")
            '
            'ToolBar1
            '
            Me.ToolBar1.Appearance = System.Windows.Forms.ToolBarAppearance.Flat
            Me.ToolBar1.Buttons.AddRange(New System.Windows.Forms.ToolBarButton() {Me.WindowTopMost})
            Me.ToolBar1.DropDownArrows = True
            Me.ToolBar1.ImageList = Me.ImageList1
            Me.ToolBar1.Location = New System.Drawing.Point(0, 0)
            Me.ToolBar1.Name = "ToolBar1"
            Me.ToolBar1.ShowToolTips = True
            Me.ToolBar1.Size = New System.Drawing.Size(572, 28)
            Me.ToolBar1.TabIndex = 3
            '
            'WindowTopMost
            '
            Me.WindowTopMost.ImageIndex = 0
            Me.WindowTopMost.Name = "WindowTopMost"
            Me.WindowTopMost.Style = System.Windows.Forms.ToolBarButtonStyle.ToggleButton
            '
            'PanelDataGrid
            '
            Me.PanelDataGrid.Controls.Add(Me.DataGrid2)
            Me.PanelDataGrid.Controls.Add(Me.Splitter1)
            Me.PanelDataGrid.Controls.Add(Me.DataGrid1)
            Me.PanelDataGrid.Dock = System.Windows.Forms.DockStyle.Fill
            Me.PanelDataGrid.Location = New System.Drawing.Point(0, 28)
            Me.PanelDataGrid.Name = "PanelDataGrid"
            Me.PanelDataGrid.Size = New System.Drawing.Size(572, 373)
            Me.PanelDataGrid.TabIndex = 4
            '
            'DataGrid2
            '
            Me.DataGrid2.CaptionText = "Kombinationen"
            Me.DataGrid2.DataMember = ""
            Me.DataGrid2.Dock = System.Windows.Forms.DockStyle.Fill
            Me.DataGrid2.HeaderForeColor = System.Drawing.SystemColors.ControlText
            Me.DataGrid2.Location = New System.Drawing.Point(0, 185)
            Me.DataGrid2.Name = "DataGrid2"
            Me.DataGrid2.ReadOnly = True
            Me.DataGrid2.Size = New System.Drawing.Size(572, 213)
            Me.DataGrid2.TabIndex = 9
            '
            'Splitter1
            '
            Me.Splitter1.Dock = System.Windows.Forms.DockStyle.Top
            Me.Splitter1.Location = New System.Drawing.Point(0, 180)
            Me.Splitter1.Name = "Splitter1"
            Me.Splitter1.Size = New System.Drawing.Size(572, 5)
            Me.Splitter1.TabIndex = 8
            Me.Splitter1.TabStop = False
            '
            'DataGrid1
            '
            Me.DataGrid1.CaptionText = "Lastfälle"
            Me.DataGrid1.DataMember = ""
            Me.DataGrid1.Dock = System.Windows.Forms.DockStyle.Top
            Me.DataGrid1.HeaderForeColor = System.Drawing.SystemColors.ControlText
            Me.DataGrid1.Location = New System.Drawing.Point(0, 0)
            Me.DataGrid1.Name = "DataGrid1"
            Me.DataGrid1.ReadOnly = True
            Me.DataGrid1.Size = New System.Drawing.Size(572, 180)
            Me.DataGrid1.TabIndex = 0
            '
            'CBox_CurrentBearing
            '
            Me.CBox_CurrentBearing.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
            Me.CBox_CurrentBearing.Location = New System.Drawing.Point(132, 4)
            Me.CBox_CurrentBearing.Name = "CBox_CurrentBearing"
            Me.CBox_CurrentBearing.Size = New System.Drawing.Size(60, 21)
            Me.CBox_CurrentBearing.TabIndex = 0
            '
            'lblBearing
            '
            Me.lblBearing.Location = New System.Drawing.Point(38, 6)
            Me.lblBearing.Name = "lblBearing"
            Me.lblBearing.Size = New System.Drawing.Size(86, 16)
            Me.lblBearing.TabIndex = 9
            Me.lblBearing.Text = "Auflager"
            Me.lblBearing.TextAlign = System.Drawing.ContentAlignment.MiddleRight
            '
            'frmInternalForces
            '
            Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
            Me.ClientSize = New System.Drawing.Size(572, 401)
            Me.Controls.Add(Me.CBox_CurrentBearing)
            Me.Controls.Add(Me.lblBearing)
            Me.Controls.Add(Me.PanelDataGrid)
            Me.Controls.Add(Me.ToolBar1)
            Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
            Me.KeyPreview = True
            Me.Name = "frmInternalForces"
            Me.Text = "Schnittkräfte"
            Me.PanelDataGrid.ResumeLayout(False)
            CType(Me.DataGrid2, System.ComponentModel.ISupportInitialize).EndInit()
            CType(Me.DataGrid1, System.ComponentModel.ISupportInitialize).EndInit()
            Me.ResumeLayout(False)
            Me.PerformLayout()

        End Sub

    End Class
