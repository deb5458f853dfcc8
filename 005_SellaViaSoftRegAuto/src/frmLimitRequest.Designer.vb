<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmLimitRequest
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmLimitRequest))
        Me.PanelButton = New System.Windows.Forms.Panel()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.lblInfo = New System.Windows.Forms.Label()
        Me.GroupBoxLimit = New System.Windows.Forms.GroupBox()
        Me.chkPrompt = New System.Windows.Forms.CheckBox()
        Me.lblDaysBetweenCheck = New System.Windows.Forms.Label()
        Me.txtLimit = New System.Windows.Forms.TextBox()
        Me.chkAutoLimit = New System.Windows.Forms.CheckBox()
        Me.lblTop = New System.Windows.Forms.Label()
        Me.ErrorProvider = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.PanelButton.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBoxLimit.SuspendLayout()
        CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'PanelButton
        '
        Me.PanelButton.BackColor = System.Drawing.SystemColors.Control
        Me.PanelButton.Controls.Add(Me.btnOK)
        Me.PanelButton.Controls.Add(Me.btnCancel)
        resources.ApplyResources(Me.PanelButton, "PanelButton")
        Me.PanelButton.Name = "PanelButton"
        '
        'btnOK
        '
        resources.ApplyResources(Me.btnOK, "btnOK")
        Me.btnOK.Name = "btnOK"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        resources.ApplyResources(Me.btnCancel, "btnCancel")
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = My.Resources.Resources.Info_48_48
        resources.ApplyResources(Me.PictureBox1, "PictureBox1")
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.TabStop = False
        '
        'lblInfo
        '
        Me.lblInfo.BackColor = System.Drawing.SystemColors.Window
        resources.ApplyResources(Me.lblInfo, "lblInfo")
        Me.lblInfo.Name = "lblInfo"
        '
        'GroupBoxLimit
        '
        Me.GroupBoxLimit.Controls.Add(Me.chkPrompt)
        Me.GroupBoxLimit.Controls.Add(Me.lblDaysBetweenCheck)
        Me.GroupBoxLimit.Controls.Add(Me.txtLimit)
        Me.GroupBoxLimit.Controls.Add(Me.chkAutoLimit)
        resources.ApplyResources(Me.GroupBoxLimit, "GroupBoxLimit")
        Me.GroupBoxLimit.Name = "GroupBoxLimit"
        Me.GroupBoxLimit.TabStop = False
        '
        'chkPrompt
        '
        resources.ApplyResources(Me.chkPrompt, "chkPrompt")
        Me.chkPrompt.Name = "chkPrompt"
        Me.chkPrompt.UseVisualStyleBackColor = True
        '
        'lblDaysBetweenCheck
        '
        resources.ApplyResources(Me.lblDaysBetweenCheck, "lblDaysBetweenCheck")
        Me.lblDaysBetweenCheck.Name = "lblDaysBetweenCheck"
        '
        'txtLimit
        '
        Me.txtLimit.AcceptsReturn = True
        Me.txtLimit.AcceptsTab = True
        Me.txtLimit.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.txtLimit, "txtLimit")
        Me.txtLimit.Name = "txtLimit"
        '
        'chkAutoLimit
        '
        resources.ApplyResources(Me.chkAutoLimit, "chkAutoLimit")
        Me.chkAutoLimit.Name = "chkAutoLimit"
        Me.chkAutoLimit.UseVisualStyleBackColor = True
        '
        'lblTop
        '
        Me.lblTop.BackColor = System.Drawing.SystemColors.Control
        resources.ApplyResources(Me.lblTop, "lblTop")
        Me.lblTop.Name = "lblTop"
        '
        'ErrorProvider
        '
        Me.ErrorProvider.ContainerControl = Me
        '
        'frmLimitRequest
        '
        Me.AcceptButton = Me.btnOK
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Window
        Me.CancelButton = Me.btnCancel
        Me.ControlBox = False
        Me.Controls.Add(Me.lblTop)
        Me.Controls.Add(Me.GroupBoxLimit)
        Me.Controls.Add(Me.lblInfo)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.PanelButton)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Name = "frmLimitRequest"
        Me.PanelButton.ResumeLayout(False)
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBoxLimit.ResumeLayout(False)
        Me.GroupBoxLimit.PerformLayout()
        CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents PanelButton As System.Windows.Forms.Panel
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents lblInfo As System.Windows.Forms.Label
    Friend WithEvents GroupBoxLimit As System.Windows.Forms.GroupBox
    Friend WithEvents chkPrompt As System.Windows.Forms.CheckBox
    Friend WithEvents lblDaysBetweenCheck As System.Windows.Forms.Label
    Friend WithEvents txtLimit As System.Windows.Forms.TextBox
    Friend WithEvents chkAutoLimit As System.Windows.Forms.CheckBox
    Friend WithEvents lblTop As System.Windows.Forms.Label
    Friend WithEvents ErrorProvider As System.Windows.Forms.ErrorProvider
End Class
