<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmProject
    Inherits System.Windows.Forms.Form

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents Project_3 As System.Windows.Forms.TextBox
    Friend WithEvents Project_2 As System.Windows.Forms.TextBox
    Friend WithEvents Project_1 As System.Windows.Forms.TextBox
    Friend WithEvents Designer_2 As System.Windows.Forms.TextBox
    Friend WithEvents Designer_1 As System.Windows.Forms.TextBox
    Friend WithEvents Project_Num As System.Windows.Forms.TextBox
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents lblProject As System.Windows.Forms.Label
    Friend WithEvents lblDesigner As System.Windows.Forms.Label
    Friend WithEvents lblPrjectNr As System.Windows.Forms.Label

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Project_3 = New System.Windows.Forms.TextBox
        Me.Project_2 = New System.Windows.Forms.TextBox
        Me.Project_1 = New System.Windows.Forms.TextBox
        Me.lblProject = New System.Windows.Forms.Label
        Me.Designer_2 = New System.Windows.Forms.TextBox
        Me.Designer_1 = New System.Windows.Forms.TextBox
        Me.lblDesigner = New System.Windows.Forms.Label
        Me.Project_Num = New System.Windows.Forms.TextBox
        Me.lblPrjectNr = New System.Windows.Forms.Label
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.SuspendLayout()
        '
        'Project_3
        '
        Me.Project_3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Project_3.Location = New System.Drawing.Point(10, 110)
        Me.Project_3.Name = "Project_3"
        Me.Project_3.Size = New System.Drawing.Size(555, 20)
        Me.Project_3.TabIndex = 7
        Me.Project_3.Tag = "Project_3"
        Me.Project_3.Text = ""
        '
        'Project_2
        '
        Me.Project_2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Project_2.Location = New System.Drawing.Point(10, 80)
        Me.Project_2.Name = "Project_2"
        Me.Project_2.Size = New System.Drawing.Size(555, 20)
        Me.Project_2.TabIndex = 6
        Me.Project_2.Tag = "Project_2"
        Me.Project_2.Text = ""
        '
        'Project_1
        '
        Me.Project_1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Project_1.Location = New System.Drawing.Point(10, 50)
        Me.Project_1.Name = "Project_1"
        Me.Project_1.Size = New System.Drawing.Size(555, 20)
        Me.Project_1.TabIndex = 5
        Me.Project_1.Tag = "Project_1"
        Me.Project_1.Text = ""
        '
        'lblProject
        '
        Me.lblProject.AutoSize = True
        Me.lblProject.BackColor = System.Drawing.SystemColors.Control
        Me.lblProject.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblProject.ForeColor = System.Drawing.Color.Black
        Me.lblProject.Location = New System.Drawing.Point(26, 20)
        Me.lblProject.Name = "lblProject"
        Me.lblProject.Size = New System.Drawing.Size(50, 19)
        Me.lblProject.TabIndex = 8
        Me.lblProject.Text = "Projekt"
        '
        'Designer_2
        '
        Me.Designer_2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Designer_2.Location = New System.Drawing.Point(10, 210)
        Me.Designer_2.Name = "Designer_2"
        Me.Designer_2.Size = New System.Drawing.Size(555, 20)
        Me.Designer_2.TabIndex = 10
        Me.Designer_2.Tag = "Designer_2"
        Me.Designer_2.Text = ""
        '
        'Designer_1
        '
        Me.Designer_1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Designer_1.Location = New System.Drawing.Point(10, 180)
        Me.Designer_1.Name = "Designer_1"
        Me.Designer_1.Size = New System.Drawing.Size(555, 20)
        Me.Designer_1.TabIndex = 9
        Me.Designer_1.Tag = "Designer_1"
        Me.Designer_1.Text = ""
        '
        'lblDesigner
        '
        Me.lblDesigner.AutoSize = True
        Me.lblDesigner.BackColor = System.Drawing.SystemColors.Control
        Me.lblDesigner.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDesigner.Location = New System.Drawing.Point(26, 150)
        Me.lblDesigner.Name = "lblDesigner"
        Me.lblDesigner.Size = New System.Drawing.Size(58, 19)
        Me.lblDesigner.TabIndex = 11
        Me.lblDesigner.Text = "Ersteller"
        '
        'Project_Num
        '
        Me.Project_Num.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Project_Num.Location = New System.Drawing.Point(10, 280)
        Me.Project_Num.Name = "Project_Num"
        Me.Project_Num.Size = New System.Drawing.Size(555, 20)
        Me.Project_Num.TabIndex = 12
        Me.Project_Num.Tag = "Project_Num"
        Me.Project_Num.Text = ""
        '
        'lblPrjectNr
        '
        Me.lblPrjectNr.AutoSize = True
        Me.lblPrjectNr.BackColor = System.Drawing.SystemColors.Control
        Me.lblPrjectNr.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPrjectNr.Location = New System.Drawing.Point(26, 250)
        Me.lblPrjectNr.Name = "lblPrjectNr"
        Me.lblPrjectNr.Size = New System.Drawing.Size(109, 19)
        Me.lblPrjectNr.TabIndex = 13
        Me.lblPrjectNr.Text = "Projekt-Nummer"
        '
        'PictureBox1
        '
        Me.PictureBox1.BackColor = System.Drawing.SystemColors.Control
        Me.PictureBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PictureBox1.Location = New System.Drawing.Point(0, 0)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(576, 455)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox1.TabIndex = 14
        Me.PictureBox1.TabStop = False
        '
        'frmProject
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.SystemColors.Menu
        Me.ClientSize = New System.Drawing.Size(576, 455)
        Me.Controls.Add(Me.lblPrjectNr)
        Me.Controls.Add(Me.lblDesigner)
        Me.Controls.Add(Me.lblProject)
        Me.Controls.Add(Me.Project_Num)
        Me.Controls.Add(Me.Designer_2)
        Me.Controls.Add(Me.Designer_1)
        Me.Controls.Add(Me.Project_3)
        Me.Controls.Add(Me.Project_2)
        Me.Controls.Add(Me.Project_1)
        Me.Controls.Add(Me.PictureBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.KeyPreview = True
        Me.Name = "frmProject"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Projektdaten"
        Me.ResumeLayout(False)

    End Sub

End Class
