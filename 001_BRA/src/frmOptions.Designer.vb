<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmOptions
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

    Friend WithEvents TP_General As System.Windows.Forms.TabPage
    Friend WithEvents TP_User As System.Windows.Forms.TabPage
    Friend WithEvents Btn_OK As System.Windows.Forms.Button
    Friend WithEvents Btn_Cancel As System.Windows.Forms.Button
    Friend WithEvents TP_Options As System.Windows.Forms.TabControl
    Friend WithEvents Designer_1 As System.Windows.Forms.TextBox
    Friend WithEvents Designer_2 As System.Windows.Forms.TextBox
    Friend WithEvents TP_Calculation As System.Windows.Forms.TabPage
    Friend WithEvents ImageComboLanguage As System.Windows.Forms.ImageCombo
    Friend WithEvents ImageListLanguage As System.Windows.Forms.ImageList
    Friend WithEvents lblLanguage As System.Windows.Forms.Label
    Friend WithEvents lblAddress As System.Windows.Forms.Label
    Friend WithEvents cmdLine1 As SellaVia.Windows.CommentLine
    Friend WithEvents cmdLine2 As SellaVia.Windows.CommentLine
    Friend WithEvents ncbTole As SellaVia.Windows.NumComboBox
    Friend WithEvents lblPlusMinus As System.Windows.Forms.Label
    Friend WithEvents lblTolerance As System.Windows.Forms.Label
    Friend WithEvents cmdLine3 As SellaVia.Windows.CommentLine
    Friend WithEvents TP_Output As System.Windows.Forms.TabPage
    Friend WithEvents cmdLine4 As SellaVia.Windows.CommentLine
    Friend WithEvents btnFontOutputText As System.Windows.Forms.Button
    Friend WithEvents btnOutputGraphic As System.Windows.Forms.Button
    Friend WithEvents btnOutputDetailGraphic As System.Windows.Forms.Button
    Friend WithEvents btnOutputStandard As System.Windows.Forms.Button
    Friend WithEvents btnFontOutputTable As System.Windows.Forms.Button

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmOptions))
        Me.TP_Options = New System.Windows.Forms.TabControl()
        Me.TP_General = New System.Windows.Forms.TabPage()
        Me.ImageComboLanguage = New System.Windows.Forms.ImageCombo()
        Me.ImageListLanguage = New System.Windows.Forms.ImageList(Me.components)
        Me.lblLanguage = New System.Windows.Forms.Label()
        Me.cmdLine1 = New SellaVia.Windows.CommentLine()
        Me.TP_User = New System.Windows.Forms.TabPage()
        Me.cmdLine2 = New SellaVia.Windows.CommentLine()
        Me.Designer_2 = New System.Windows.Forms.TextBox()
        Me.Designer_1 = New System.Windows.Forms.TextBox()
        Me.lblAddress = New System.Windows.Forms.Label()
        Me.TP_Calculation = New System.Windows.Forms.TabPage()
        Me.lblPlusMinus = New System.Windows.Forms.Label()
        Me.ncbTole = New SellaVia.Windows.NumComboBox()
        Me.lblTolerance = New System.Windows.Forms.Label()
        Me.cmdLine3 = New SellaVia.Windows.CommentLine()
        Me.TP_Output = New System.Windows.Forms.TabPage()
        Me.btnFontOutputTable = New System.Windows.Forms.Button()
        Me.btnOutputStandard = New System.Windows.Forms.Button()
        Me.btnOutputDetailGraphic = New System.Windows.Forms.Button()
        Me.btnOutputGraphic = New System.Windows.Forms.Button()
        Me.btnFontOutputText = New System.Windows.Forms.Button()
        Me.cmdLine4 = New SellaVia.Windows.CommentLine()
        Me.Btn_OK = New System.Windows.Forms.Button()
        Me.Btn_Cancel = New System.Windows.Forms.Button()
        Me.TP_Options.SuspendLayout()
        Me.TP_General.SuspendLayout()
        Me.TP_User.SuspendLayout()
        Me.TP_Calculation.SuspendLayout()
        Me.TP_Output.SuspendLayout()
        Me.SuspendLayout()
        '
        'TP_Options
        '
        Me.TP_Options.Controls.Add(Me.TP_General)
        Me.TP_Options.Controls.Add(Me.TP_User)
        Me.TP_Options.Controls.Add(Me.TP_Calculation)
        Me.TP_Options.Controls.Add(Me.TP_Output)
        Me.TP_Options.Dock = System.Windows.Forms.DockStyle.Top
        Me.TP_Options.Location = New System.Drawing.Point(0, 0)
        Me.TP_Options.Name = "TP_Options"
        Me.TP_Options.SelectedIndex = 0
        Me.TP_Options.Size = New System.Drawing.Size(566, 292)
        Me.TP_Options.TabIndex = 0
        '
        'TP_General
        '
        Me.TP_General.Controls.Add(Me.ImageComboLanguage)
        Me.TP_General.Controls.Add(Me.lblLanguage)
        Me.TP_General.Controls.Add(Me.cmdLine1)
        Me.TP_General.Location = New System.Drawing.Point(4, 22)
        Me.TP_General.Name = "TP_General"
        Me.TP_General.Size = New System.Drawing.Size(558, 266)
        Me.TP_General.TabIndex = 0
        Me.TP_General.Text = "Allgemein"
        '
        'ImageComboLanguage
        '
        Me.ImageComboLanguage.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.ImageComboLanguage.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ImageComboLanguage.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ImageComboLanguage.ImageList = Me.ImageListLanguage
        Me.ImageComboLanguage.Location = New System.Drawing.Point(149, 41)
        Me.ImageComboLanguage.Name = "ImageComboLanguage"
        Me.ImageComboLanguage.Size = New System.Drawing.Size(120, 23)
        Me.ImageComboLanguage.TabIndex = 7
        '
        'ImageListLanguage
        '
        Me.ImageListLanguage.ImageSize = New System.Drawing.Size(16, 12)
        Me.ImageListLanguage.ImageStream = CType(resources.GetObject("ImageListLanguage.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageListLanguage.TransparentColor = System.Drawing.Color.Transparent
        '
        'lblLanguage
        '
        Me.lblLanguage.Location = New System.Drawing.Point(15, 40)
        Me.lblLanguage.Name = "lblLanguage"
        Me.lblLanguage.Size = New System.Drawing.Size(120, 24)
        Me.lblLanguage.TabIndex = 1
        Me.lblLanguage.Text = "Sprache"
        Me.lblLanguage.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmdLine1
        '
        Me.cmdLine1.Color1 = System.Drawing.Color.Gray
        Me.cmdLine1.Color2 = System.Drawing.Color.White
        Me.cmdLine1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdLine1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdLine1.Location = New System.Drawing.Point(15, 16)
        Me.cmdLine1.Name = "cmdLine1"
        Me.cmdLine1.Size = New System.Drawing.Size(528, 16)
        Me.cmdLine1.TabIndex = 0
        Me.cmdLine1.Text = "Programmeinstellungen"
        '
        'TP_User
        '
        Me.TP_User.Controls.Add(Me.cmdLine2)
        Me.TP_User.Controls.Add(Me.Designer_2)
        Me.TP_User.Controls.Add(Me.Designer_1)
        Me.TP_User.Controls.Add(Me.lblAddress)
        Me.TP_User.Location = New System.Drawing.Point(4, 22)
        Me.TP_User.Name = "TP_User"
        Me.TP_User.Size = New System.Drawing.Size(558, 266)
        Me.TP_User.TabIndex = 1
        Me.TP_User.Text = "Ersteller"
        '
        'cmdLine2
        '
        Me.cmdLine2.Color1 = System.Drawing.Color.Gray
        Me.cmdLine2.Color2 = System.Drawing.Color.White
        Me.cmdLine2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdLine2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdLine2.Location = New System.Drawing.Point(15, 18)
        Me.cmdLine2.Name = "cmdLine2"
        Me.cmdLine2.Size = New System.Drawing.Size(528, 16)
        Me.cmdLine2.TabIndex = 17
        Me.cmdLine2.Text = "Benutzerinformationen"
        '
        'Designer_2
        '
        Me.Designer_2.Location = New System.Drawing.Point(15, 82)
        Me.Designer_2.Name = "Designer_2"
        Me.Designer_2.Size = New System.Drawing.Size(525, 20)
        Me.Designer_2.TabIndex = 15
        Me.Designer_2.Text = ""
        '
        'Designer_1
        '
        Me.Designer_1.Location = New System.Drawing.Point(15, 58)
        Me.Designer_1.Name = "Designer_1"
        Me.Designer_1.Size = New System.Drawing.Size(525, 20)
        Me.Designer_1.TabIndex = 14
        Me.Designer_1.Text = ""
        '
        'lblAddress
        '
        Me.lblAddress.AutoSize = True
        Me.lblAddress.Location = New System.Drawing.Point(15, 39)
        Me.lblAddress.Name = "lblAddress"
        Me.lblAddress.Size = New System.Drawing.Size(46, 16)
        Me.lblAddress.TabIndex = 13
        Me.lblAddress.Text = "Adresse"
        '
        'TP_Calculation
        '
        Me.TP_Calculation.Controls.Add(Me.lblPlusMinus)
        Me.TP_Calculation.Controls.Add(Me.ncbTole)
        Me.TP_Calculation.Controls.Add(Me.lblTolerance)
        Me.TP_Calculation.Controls.Add(Me.cmdLine3)
        Me.TP_Calculation.Location = New System.Drawing.Point(4, 22)
        Me.TP_Calculation.Name = "TP_Calculation"
        Me.TP_Calculation.Size = New System.Drawing.Size(558, 266)
        Me.TP_Calculation.TabIndex = 2
        Me.TP_Calculation.Text = "Berechnung"
        '
        'lblPlusMinus
        '
        Me.lblPlusMinus.AutoSize = True
        Me.lblPlusMinus.Font = New System.Drawing.Font("Symbol", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(2, Byte))
        Me.lblPlusMinus.Location = New System.Drawing.Point(226, 48)
        Me.lblPlusMinus.Name = "lblPlusMinus"
        Me.lblPlusMinus.Size = New System.Drawing.Size(17, 17)
        Me.lblPlusMinus.TabIndex = 4
        Me.lblPlusMinus.Tag = "NoLanguage"
        Me.lblPlusMinus.Text = "+-"
        Me.lblPlusMinus.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ncbTole
        '
        Me.ncbTole.Location = New System.Drawing.Point(243, 46)
        Me.ncbTole.Max = 30.0R
        Me.ncbTole.Min = 0.0R
        Me.ncbTole.Name = "ncbTole"
        Me.ncbTole.RangeOfValue = SellaVia.Windows.NumEdit.RangeValue.MinMax
        Me.ncbTole.Size = New System.Drawing.Size(88, 21)
        Me.ncbTole.TabIndex = 3
        Me.ncbTole.Text = "0"
        Me.ncbTole.Value = "0"
        '
        'lblTolerance
        '
        Me.lblTolerance.Location = New System.Drawing.Point(15, 40)
        Me.lblTolerance.Name = "lblTolerance"
        Me.lblTolerance.Size = New System.Drawing.Size(200, 32)
        Me.lblTolerance.TabIndex = 2
        Me.lblTolerance.Text = "Justierbereich hinteres Auflager"
        Me.lblTolerance.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmdLine3
        '
        Me.cmdLine3.Color1 = System.Drawing.Color.Gray
        Me.cmdLine3.Color2 = System.Drawing.Color.White
        Me.cmdLine3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdLine3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdLine3.Location = New System.Drawing.Point(15, 16)
        Me.cmdLine3.Name = "cmdLine3"
        Me.cmdLine3.Size = New System.Drawing.Size(528, 16)
        Me.cmdLine3.TabIndex = 1
        Me.cmdLine3.Text = "Toleranzen"
        '
        'TP_Output
        '
        Me.TP_Output.Controls.Add(Me.btnFontOutputTable)
        Me.TP_Output.Controls.Add(Me.btnOutputStandard)
        Me.TP_Output.Controls.Add(Me.btnOutputDetailGraphic)
        Me.TP_Output.Controls.Add(Me.btnOutputGraphic)
        Me.TP_Output.Controls.Add(Me.btnFontOutputText)
        Me.TP_Output.Controls.Add(Me.cmdLine4)
        Me.TP_Output.Location = New System.Drawing.Point(4, 22)
        Me.TP_Output.Name = "TP_Output"
        Me.TP_Output.Size = New System.Drawing.Size(558, 266)
        Me.TP_Output.TabIndex = 3
        Me.TP_Output.Text = "Ausgabe"
        '
        'btnFontOutputTable
        '
        Me.btnFontOutputTable.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnFontOutputTable.Location = New System.Drawing.Point(154, 56)
        Me.btnFontOutputTable.Name = "btnFontOutputTable"
        Me.btnFontOutputTable.Size = New System.Drawing.Size(110, 23)
        Me.btnFontOutputTable.TabIndex = 7
        Me.btnFontOutputTable.Text = "Tabellen"
        '
        'btnOutputStandard
        '
        Me.btnOutputStandard.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOutputStandard.Location = New System.Drawing.Point(416, 224)
        Me.btnOutputStandard.Name = "btnOutputStandard"
        Me.btnOutputStandard.Size = New System.Drawing.Size(128, 28)
        Me.btnOutputStandard.TabIndex = 6
        Me.btnOutputStandard.Text = "Standard"
        '
        'btnOutputDetailGraphic
        '
        Me.btnOutputDetailGraphic.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOutputDetailGraphic.Location = New System.Drawing.Point(430, 56)
        Me.btnOutputDetailGraphic.Name = "btnOutputDetailGraphic"
        Me.btnOutputDetailGraphic.Size = New System.Drawing.Size(110, 23)
        Me.btnOutputDetailGraphic.TabIndex = 5
        Me.btnOutputDetailGraphic.Text = "Detailgrafik"
        '
        'btnOutputGraphic
        '
        Me.btnOutputGraphic.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOutputGraphic.Location = New System.Drawing.Point(292, 56)
        Me.btnOutputGraphic.Name = "btnOutputGraphic"
        Me.btnOutputGraphic.Size = New System.Drawing.Size(110, 23)
        Me.btnOutputGraphic.TabIndex = 4
        Me.btnOutputGraphic.Text = "Übersichtgrafik"
        '
        'btnFontOutputText
        '
        Me.btnFontOutputText.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnFontOutputText.Location = New System.Drawing.Point(16, 56)
        Me.btnFontOutputText.Name = "btnFontOutputText"
        Me.btnFontOutputText.Size = New System.Drawing.Size(110, 23)
        Me.btnFontOutputText.TabIndex = 3
        Me.btnFontOutputText.Text = "Text"
        '
        'cmdLine4
        '
        Me.cmdLine4.Color1 = System.Drawing.Color.Gray
        Me.cmdLine4.Color2 = System.Drawing.Color.White
        Me.cmdLine4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdLine4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdLine4.Location = New System.Drawing.Point(15, 16)
        Me.cmdLine4.Name = "cmdLine4"
        Me.cmdLine4.Size = New System.Drawing.Size(528, 16)
        Me.cmdLine4.TabIndex = 2
        Me.cmdLine4.Text = "Schriftart"
        '
        'Btn_OK
        '
        Me.Btn_OK.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Btn_OK.Location = New System.Drawing.Point(337, 304)
        Me.Btn_OK.Name = "Btn_OK"
        Me.Btn_OK.Size = New System.Drawing.Size(98, 28)
        Me.Btn_OK.TabIndex = 1
        Me.Btn_OK.Text = "OK"
        '
        'Btn_Cancel
        '
        Me.Btn_Cancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Btn_Cancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Btn_Cancel.Location = New System.Drawing.Point(455, 304)
        Me.Btn_Cancel.Name = "Btn_Cancel"
        Me.Btn_Cancel.Size = New System.Drawing.Size(98, 28)
        Me.Btn_Cancel.TabIndex = 2
        Me.Btn_Cancel.Text = "Abbrechen"
        '
        'frmOptions
        '
        Me.AcceptButton = Me.Btn_OK
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.Btn_Cancel
        Me.ClientSize = New System.Drawing.Size(566, 341)
        Me.Controls.Add(Me.Btn_Cancel)
        Me.Controls.Add(Me.Btn_OK)
        Me.Controls.Add(Me.TP_Options)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.MaximizeBox = False
        Me.Name = "frmOptions"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Optionen"
        Me.TP_Options.ResumeLayout(False)
        Me.TP_General.ResumeLayout(False)
        Me.TP_User.ResumeLayout(False)
        Me.TP_Calculation.ResumeLayout(False)
        Me.TP_Output.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
