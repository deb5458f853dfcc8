<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPlus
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

    Friend WithEvents Btn_Cancel As System.Windows.Forms.Button
    Friend WithEvents Btn_OK As System.Windows.Forms.Button
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ComboBox_TypYear As System.Windows.Forms.ComboBox
    Friend WithEvents cbHighGradeReinf As CheckBox
    Friend WithEvents CBoxPrintAlwaysAllowed As CheckBox
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Btn_Cancel = New System.Windows.Forms.Button()
        Me.Btn_OK = New System.Windows.Forms.Button()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.cbHighGradeReinf = New System.Windows.Forms.CheckBox()
        Me.ComboBox_TypYear = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.CBoxPrintAlwaysAllowed = New System.Windows.Forms.CheckBox()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Btn_Cancel
        '
        Me.Btn_Cancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Btn_Cancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Btn_Cancel.Location = New System.Drawing.Point(476, 296)
        Me.Btn_Cancel.Name = "Btn_Cancel"
        Me.Btn_Cancel.Size = New System.Drawing.Size(98, 28)
        Me.Btn_Cancel.TabIndex = 4
        Me.Btn_Cancel.Text = "Abbrechen"
        '
        'Btn_OK
        '
        Me.Btn_OK.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Btn_OK.Location = New System.Drawing.Point(360, 296)
        Me.Btn_OK.Name = "Btn_OK"
        Me.Btn_OK.Size = New System.Drawing.Size(98, 28)
        Me.Btn_OK.TabIndex = 3
        Me.Btn_OK.Text = "OK"
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Top
        Me.TabControl1.Location = New System.Drawing.Point(0, 0)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(584, 288)
        Me.TabControl1.TabIndex = 5
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.CBoxPrintAlwaysAllowed)
        Me.TabPage1.Controls.Add(Me.cbHighGradeReinf)
        Me.TabPage1.Controls.Add(Me.ComboBox_TypYear)
        Me.TabPage1.Controls.Add(Me.Label1)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Size = New System.Drawing.Size(576, 262)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Calculation"
        '
        'cbHighGradeReinf
        '
        Me.cbHighGradeReinf.Location = New System.Drawing.Point(152, 64)
        Me.cbHighGradeReinf.Name = "cbHighGradeReinf"
        Me.cbHighGradeReinf.Size = New System.Drawing.Size(180, 28)
        Me.cbHighGradeReinf.TabIndex = 2
        Me.cbHighGradeReinf.Text = "Edelstahlbewehrung (verringerte Betondeckung)"
        '
        'ComboBox_TypYear
        '
        Me.ComboBox_TypYear.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox_TypYear.Location = New System.Drawing.Point(152, 32)
        Me.ComboBox_TypYear.Name = "ComboBox_TypYear"
        Me.ComboBox_TypYear.Size = New System.Drawing.Size(121, 21)
        Me.ComboBox_TypYear.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(20, 32)
        Me.Label1.Name = "Label1"
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Typenprüfung"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'CBoxPrintAlwaysAllowed
        '
        Me.CBoxPrintAlwaysAllowed.Location = New System.Drawing.Point(20, 144)
        Me.CBoxPrintAlwaysAllowed.Name = "CBoxPrintAlwaysAllowed"
        Me.CBoxPrintAlwaysAllowed.Size = New System.Drawing.Size(172, 24)
        Me.CBoxPrintAlwaysAllowed.TabIndex = 52
        Me.CBoxPrintAlwaysAllowed.Text = "Ausdruck immer zulassen"
        '
        'frmPlus
        '
        Me.AcceptButton = Me.Btn_OK
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.Btn_Cancel
        Me.ClientSize = New System.Drawing.Size(584, 329)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.Btn_Cancel)
        Me.Controls.Add(Me.Btn_OK)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmPlus"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "BRA-PLUS"
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
