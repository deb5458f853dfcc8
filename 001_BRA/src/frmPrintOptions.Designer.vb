<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPrintOptions
    Inherits System.Windows.Forms.Form

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents OkBtn As System.Windows.Forms.Button
    Friend WithEvents CBInput As System.Windows.Forms.CheckBox
    Friend WithEvents CBStatics As System.Windows.Forms.CheckBox
    Friend WithEvents CBGraphic As System.Windows.Forms.CheckBox
    Friend WithEvents CBRegularDrawing As System.Windows.Forms.CheckBox
    Friend WithEvents CancelBtn As System.Windows.Forms.Button
    Friend WithEvents PrintPreviewControl1 As System.Windows.Forms.PrintPreviewControl
    Friend WithEvents cbIF_LoadCase As System.Windows.Forms.CheckBox
    Friend WithEvents cbIF_LoadCombi As System.Windows.Forms.CheckBox
    Friend WithEvents cbIF_Deformation As System.Windows.Forms.CheckBox
    Friend WithEvents cbOptimizedForFax As System.Windows.Forms.CheckBox
    Friend WithEvents Line3D1 As SellaVia.Windows.Line3D
    Friend WithEvents lblMeldatorAddress As System.Windows.Forms.Label
    Friend WithEvents LanguageImageComboBox As System.Windows.Forms.ImageCombo
    Friend WithEvents cbColorBlackWhite As System.Windows.Forms.CheckBox

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPrintOptions))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.Line3D1 = New SellaVia.Windows.Line3D
        Me.cbColorBlackWhite = New System.Windows.Forms.CheckBox
        Me.cbOptimizedForFax = New System.Windows.Forms.CheckBox
        Me.cbIF_Deformation = New System.Windows.Forms.CheckBox
        Me.cbIF_LoadCombi = New System.Windows.Forms.CheckBox
        Me.cbIF_LoadCase = New System.Windows.Forms.CheckBox
        Me.CBRegularDrawing = New System.Windows.Forms.CheckBox
        Me.CBGraphic = New System.Windows.Forms.CheckBox
        Me.CBStatics = New System.Windows.Forms.CheckBox
        Me.CBInput = New System.Windows.Forms.CheckBox
        Me.OkBtn = New System.Windows.Forms.Button
        Me.CancelBtn = New System.Windows.Forms.Button
        Me.PrintPreviewControl1 = New System.Windows.Forms.PrintPreviewControl
        Me.lblMeldatorAddress = New System.Windows.Forms.Label
        Me.LanguageImageComboBox = New System.Windows.Forms.ImageCombo
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.lblMeldatorAddress)
        Me.GroupBox1.Controls.Add(Me.LanguageImageComboBox)
        Me.GroupBox1.Controls.Add(Me.Line3D1)
        Me.GroupBox1.Controls.Add(Me.cbColorBlackWhite)
        Me.GroupBox1.Controls.Add(Me.cbOptimizedForFax)
        Me.GroupBox1.Controls.Add(Me.cbIF_Deformation)
        Me.GroupBox1.Controls.Add(Me.cbIF_LoadCombi)
        Me.GroupBox1.Controls.Add(Me.cbIF_LoadCase)
        Me.GroupBox1.Controls.Add(Me.CBRegularDrawing)
        Me.GroupBox1.Controls.Add(Me.CBGraphic)
        Me.GroupBox1.Controls.Add(Me.CBStatics)
        Me.GroupBox1.Controls.Add(Me.CBInput)
        Me.GroupBox1.Location = New System.Drawing.Point(11, 5)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(260, 274)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        '
        'Line3D1
        '
        Me.Line3D1.Color1 = System.Drawing.Color.Gray
        Me.Line3D1.Color2 = System.Drawing.Color.White
        Me.Line3D1.Location = New System.Drawing.Point(25, 171)
        Me.Line3D1.Name = "Line3D1"
        Me.Line3D1.Size = New System.Drawing.Size(216, 5)
        Me.Line3D1.TabIndex = 12
        '
        'cbColorBlackWhite
        '
        Me.cbColorBlackWhite.Location = New System.Drawing.Point(25, 209)
        Me.cbColorBlackWhite.Name = "cbColorBlackWhite"
        Me.cbColorBlackWhite.Size = New System.Drawing.Size(216, 24)
        Me.cbColorBlackWhite.TabIndex = 11
        Me.cbColorBlackWhite.Text = "Ausgabe in Schwarz-Weiß"
        '
        'cbOptimizedForFax
        '
        Me.cbOptimizedForFax.Location = New System.Drawing.Point(25, 179)
        Me.cbOptimizedForFax.Name = "cbOptimizedForFax"
        Me.cbOptimizedForFax.Size = New System.Drawing.Size(216, 24)
        Me.cbOptimizedForFax.TabIndex = 10
        Me.cbOptimizedForFax.Text = "Fax optimiert"
        '
        'cbIF_Deformation
        '
        Me.cbIF_Deformation.Location = New System.Drawing.Point(75, 144)
        Me.cbIF_Deformation.Name = "cbIF_Deformation"
        Me.cbIF_Deformation.Size = New System.Drawing.Size(166, 24)
        Me.cbIF_Deformation.TabIndex = 8
        Me.cbIF_Deformation.Text = "für Verformung"
        Me.cbIF_Deformation.Visible = False
        '
        'cbIF_LoadCombi
        '
        Me.cbIF_LoadCombi.Location = New System.Drawing.Point(51, 114)
        Me.cbIF_LoadCombi.Name = "cbIF_LoadCombi"
        Me.cbIF_LoadCombi.Size = New System.Drawing.Size(190, 24)
        Me.cbIF_LoadCombi.TabIndex = 7
        Me.cbIF_LoadCombi.Text = "Schnittkräfte der Kombinationen"
        '
        'cbIF_LoadCase
        '
        Me.cbIF_LoadCase.Location = New System.Drawing.Point(51, 84)
        Me.cbIF_LoadCase.Name = "cbIF_LoadCase"
        Me.cbIF_LoadCase.Size = New System.Drawing.Size(190, 24)
        Me.cbIF_LoadCase.TabIndex = 6
        Me.cbIF_LoadCase.Text = "Schnittkräfte der Lastfälle"
        '
        'CBRegularDrawing
        '
        Me.CBRegularDrawing.Location = New System.Drawing.Point(25, 268)
        Me.CBRegularDrawing.Name = "CBRegularDrawing"
        Me.CBRegularDrawing.Size = New System.Drawing.Size(216, 24)
        Me.CBRegularDrawing.TabIndex = 5
        Me.CBRegularDrawing.Text = "Regelzeichnungen"
        Me.CBRegularDrawing.Visible = False
        '
        'CBGraphic
        '
        Me.CBGraphic.Location = New System.Drawing.Point(25, 144)
        Me.CBGraphic.Name = "CBGraphic"
        Me.CBGraphic.Size = New System.Drawing.Size(216, 24)
        Me.CBGraphic.TabIndex = 4
        Me.CBGraphic.Text = "Grafik"
        '
        'CBStatics
        '
        Me.CBStatics.Location = New System.Drawing.Point(25, 54)
        Me.CBStatics.Name = "CBStatics"
        Me.CBStatics.Size = New System.Drawing.Size(216, 24)
        Me.CBStatics.TabIndex = 1
        Me.CBStatics.Text = "Statik"
        '
        'CBInput
        '
        Me.CBInput.Location = New System.Drawing.Point(25, 24)
        Me.CBInput.Name = "CBInput"
        Me.CBInput.Size = New System.Drawing.Size(216, 24)
        Me.CBInput.TabIndex = 0
        Me.CBInput.Text = "Eingabe"
        '
        'OkBtn
        '
        Me.OkBtn.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.OkBtn.Location = New System.Drawing.Point(11, 289)
        Me.OkBtn.Name = "OkBtn"
        Me.OkBtn.Size = New System.Drawing.Size(112, 25)
        Me.OkBtn.TabIndex = 1
        Me.OkBtn.Text = "OK"
        '
        'CancelBtn
        '
        Me.CancelBtn.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.CancelBtn.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CancelBtn.Location = New System.Drawing.Point(159, 289)
        Me.CancelBtn.Name = "CancelBtn"
        Me.CancelBtn.Size = New System.Drawing.Size(112, 25)
        Me.CancelBtn.TabIndex = 2
        Me.CancelBtn.Text = "Abbrechen"
        '
        'PrintPreviewControl1
        '
        Me.PrintPreviewControl1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.PrintPreviewControl1.AutoZoom = False
        Me.PrintPreviewControl1.BackColor = System.Drawing.SystemColors.Control
        Me.PrintPreviewControl1.Location = New System.Drawing.Point(137, 297)
        Me.PrintPreviewControl1.Name = "PrintPreviewControl1"
        Me.PrintPreviewControl1.Size = New System.Drawing.Size(8, 8)
        Me.PrintPreviewControl1.TabIndex = 6
        Me.PrintPreviewControl1.Visible = False
        Me.PrintPreviewControl1.Zoom = 0.30000001192092896R
        '
        'lblMeldatorAddress
        '
        Me.lblMeldatorAddress.AutoSize = True
        Me.lblMeldatorAddress.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblMeldatorAddress.Location = New System.Drawing.Point(25, 243)
        Me.lblMeldatorAddress.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblMeldatorAddress.Name = "lblMeldatorAddress"
        Me.lblMeldatorAddress.Size = New System.Drawing.Size(76, 13)
        Me.lblMeldatorAddress.TabIndex = 36
        Me.lblMeldatorAddress.Text = "Meldator address"
        '
        'LanguageImageComboBox
        '
        Me.LanguageImageComboBox.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.LanguageImageComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.LanguageImageComboBox.Font = New System.Drawing.Font("Arial", 9.75!)
        Me.LanguageImageComboBox.Location = New System.Drawing.Point(121, 239)
        Me.LanguageImageComboBox.Name = "LanguageImageComboBox"
        Me.LanguageImageComboBox.Size = New System.Drawing.Size(120, 23)
        Me.LanguageImageComboBox.TabIndex = 35
        '
        'frmPrintOptions
        '
        Me.AcceptButton = Me.OkBtn
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.CancelBtn
        Me.ClientSize = New System.Drawing.Size(282, 321)
        Me.Controls.Add(Me.PrintPreviewControl1)
        Me.Controls.Add(Me.CancelBtn)
        Me.Controls.Add(Me.OkBtn)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmPrintOptions"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Drucken"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
End Class
