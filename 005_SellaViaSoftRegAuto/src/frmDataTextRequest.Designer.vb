<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDataTextRequest
    Inherits System.Windows.Forms.Form

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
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

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDataTextRequest))
        Me.PanelContent = New System.Windows.Forms.Panel()
        Me.picInfo = New System.Windows.Forms.PictureBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtEmailBody = New System.Windows.Forms.TextBox()
        Me.PanelButton = New System.Windows.Forms.Panel()
        Me.btnSaveToFile = New System.Windows.Forms.Button()
        Me.FolderBrowserDialog = New System.Windows.Forms.FolderBrowserDialog()
        Me.PanelContent.SuspendLayout()
        CType(Me.picInfo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelButton.SuspendLayout()
        Me.SuspendLayout()
        '
        'PanelContent
        '
        resources.ApplyResources(Me.PanelContent, "PanelContent")
        Me.PanelContent.BackColor = System.Drawing.SystemColors.Window
        Me.PanelContent.Controls.Add(Me.picInfo)
        Me.PanelContent.Controls.Add(Me.Label1)
        Me.PanelContent.Controls.Add(Me.txtEmailBody)
        Me.PanelContent.Name = "PanelContent"
        '
        'picInfo
        '
        resources.ApplyResources(Me.picInfo, "picInfo")
        Me.picInfo.Image = My.Resources.Resources.Info_48_48
        Me.picInfo.Name = "picInfo"
        Me.picInfo.TabStop = False
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'txtEmailBody
        '
        resources.ApplyResources(Me.txtEmailBody, "txtEmailBody")
        Me.txtEmailBody.Name = "txtEmailBody"
        '
        'PanelButton
        '
        resources.ApplyResources(Me.PanelButton, "PanelButton")
        Me.PanelButton.BackColor = System.Drawing.SystemColors.ControlLight
        Me.PanelButton.Controls.Add(Me.btnSaveToFile)
        Me.PanelButton.Name = "PanelButton"
        '
        'btnSaveToFile
        '
        resources.ApplyResources(Me.btnSaveToFile, "btnSaveToFile")
        Me.btnSaveToFile.Name = "btnSaveToFile"
        Me.btnSaveToFile.UseVisualStyleBackColor = True
        '
        'frmDataTextRequest
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.PanelButton)
        Me.Controls.Add(Me.PanelContent)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmDataTextRequest"
        Me.PanelContent.ResumeLayout(False)
        Me.PanelContent.PerformLayout()
        CType(Me.picInfo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelButton.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents PanelContent As Panel
    Friend WithEvents PanelButton As Panel
    Friend WithEvents txtEmailBody As TextBox
    Friend WithEvents Label1 As Label
    Friend WithEvents picInfo As PictureBox
    Friend WithEvents btnSaveToFile As Button
    Friend WithEvents FolderBrowserDialog As FolderBrowserDialog
End Class
