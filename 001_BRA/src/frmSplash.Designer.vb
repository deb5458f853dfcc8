<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSplash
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

    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents PBox As PictureBox
    Friend WithEvents ImageCombo1 As System.Windows.Forms.ImageCombo
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents BRALinkLabel_Web As System.Windows.Forms.LinkLabel
    Friend WithEvents RegistrationPanel As System.Windows.Forms.Panel
    Friend WithEvents StartButton As System.Windows.Forms.Button

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSplash))
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.PBox = New System.Windows.Forms.PictureBox()
        Me.StartButton = New System.Windows.Forms.Button()
        Me.ImageCombo1 = New System.Windows.Forms.ImageCombo()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.BRALinkLabel_Web = New System.Windows.Forms.LinkLabel()
        Me.RegistrationPanel = New System.Windows.Forms.Panel()
        CType(Me.PBox, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Timer1
        '
        Me.Timer1.Enabled = True
        Me.Timer1.Interval = 2500
        '
        'PBox
        '
        Me.PBox.Location = New System.Drawing.Point(128, 32)
        Me.PBox.Name = "PBox"
        Me.PBox.Size = New System.Drawing.Size(328, 224)
        Me.PBox.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PBox.TabIndex = 1
        Me.PBox.TabStop = False
        '
        'StartButton
        '
        Me.StartButton.BackColor = System.Drawing.Color.Silver
        Me.StartButton.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.StartButton.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.StartButton.Location = New System.Drawing.Point(408, 544)
        Me.StartButton.Name = "StartButton"
        Me.StartButton.Size = New System.Drawing.Size(120, 23)
        Me.StartButton.TabIndex = 4
        Me.StartButton.Text = "Start"
        Me.StartButton.UseVisualStyleBackColor = False
        '
        'ImageCombo1
        '
        Me.ImageCombo1.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.ImageCombo1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ImageCombo1.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ImageCombo1.ImageList = Me.ImageList1
        Me.ImageCombo1.Location = New System.Drawing.Point(272, 544)
        Me.ImageCombo1.Name = "ImageCombo1"
        Me.ImageCombo1.Size = New System.Drawing.Size(120, 23)
        Me.ImageCombo1.TabIndex = 6
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "")
        Me.ImageList1.Images.SetKeyName(1, "")
        Me.ImageList1.Images.SetKeyName(2, "")
        Me.ImageList1.Images.SetKeyName(3, "")
        Me.ImageList1.Images.SetKeyName(4, "")
        Me.ImageList1.Images.SetKeyName(5, "")
        Me.ImageList1.Images.SetKeyName(6, "")
        Me.ImageList1.Images.SetKeyName(7, "")
        Me.ImageList1.Images.SetKeyName(8, "")
        Me.ImageList1.Images.SetKeyName(9, "")
        '
        'BRALinkLabel_Web
        '
        Me.BRALinkLabel_Web.AutoSize = True
        Me.BRALinkLabel_Web.BackColor = System.Drawing.Color.Transparent
        Me.BRALinkLabel_Web.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.BRALinkLabel_Web.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BRALinkLabel_Web.Location = New System.Drawing.Point(22, 560)
        Me.BRALinkLabel_Web.Name = "BRALinkLabel_Web"
        Me.BRALinkLabel_Web.Size = New System.Drawing.Size(128, 18)
        Me.BRALinkLabel_Web.TabIndex = 7
        Me.BRALinkLabel_Web.TabStop = True
        Me.BRALinkLabel_Web.Text = "www.product.example"
        Me.BRALinkLabel_Web.Visible = False
        '
        'RegistrationPanel
        '
        Me.RegistrationPanel.Location = New System.Drawing.Point(12, 92)
        Me.RegistrationPanel.Name = "RegistrationPanel"
        Me.RegistrationPanel.Size = New System.Drawing.Size(776, 446)
        Me.RegistrationPanel.TabIndex = 9
        Me.RegistrationPanel.Visible = False
        '
        'frmSplash
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(800, 600)
        Me.Controls.Add(Me.RegistrationPanel)
        Me.Controls.Add(Me.BRALinkLabel_Web)
        Me.Controls.Add(Me.ImageCombo1)
        Me.Controls.Add(Me.StartButton)
        Me.Controls.Add(Me.PBox)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmSplash"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "frmSplash"
        CType(Me.PBox, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
