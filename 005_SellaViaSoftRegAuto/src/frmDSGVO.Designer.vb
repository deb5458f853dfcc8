<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmDSGVO
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDSGVO))
        Me.LabelInformation = New System.Windows.Forms.Label()
        Me.LabelMarketing = New System.Windows.Forms.Label()
        Me.chkConsentRegistration = New System.Windows.Forms.CheckBox()
        Me.chkAcceptInformation = New System.Windows.Forms.CheckBox()
        Me.chkAcceptMarketing = New System.Windows.Forms.CheckBox()
        Me.btnReadAndUnderstood = New System.Windows.Forms.Button()
        Me.LabelIntro = New System.Windows.Forms.Label()
        Me.LabelHeader = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.LabelTextMarketing = New System.Windows.Forms.Label()
        Me.LabelTextInformation = New System.Windows.Forms.Label()
        Me.LabelTextRegistration = New System.Windows.Forms.Label()
        Me.LabelRevokeConsent = New System.Windows.Forms.Label()
        Me.btnDataPrivacy = New System.Windows.Forms.Button()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.LabelHeaderRegistration = New System.Windows.Forms.Label()
        Me.LabelEmai = New System.Windows.Forms.Label()
        Me.LinkLabelDalnonoSoftware = New System.Windows.Forms.LinkLabel()
        Me.LabelThirdParties = New System.Windows.Forms.Label()
        Me.LinkLabel_Web = New System.Windows.Forms.LinkLabel()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.PanelTop = New System.Windows.Forms.Panel()
        Me.PanelBottom = New System.Windows.Forms.Panel()
        Me.picLogo = New System.Windows.Forms.PictureBox()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.PanelTop.SuspendLayout()
        Me.PanelBottom.SuspendLayout()
        CType(Me.picLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'LabelInformation
        '
        resources.ApplyResources(Me.LabelInformation, "LabelInformation")
        Me.LabelInformation.Name = "LabelInformation"
        '
        'LabelMarketing
        '
        resources.ApplyResources(Me.LabelMarketing, "LabelMarketing")
        Me.LabelMarketing.Name = "LabelMarketing"
        '
        'chkConsentRegistration
        '
        resources.ApplyResources(Me.chkConsentRegistration, "chkConsentRegistration")
        Me.chkConsentRegistration.Name = "chkConsentRegistration"
        Me.chkConsentRegistration.UseVisualStyleBackColor = True
        '
        'chkAcceptInformation
        '
        resources.ApplyResources(Me.chkAcceptInformation, "chkAcceptInformation")
        Me.chkAcceptInformation.Name = "chkAcceptInformation"
        Me.chkAcceptInformation.UseVisualStyleBackColor = True
        '
        'chkAcceptMarketing
        '
        resources.ApplyResources(Me.chkAcceptMarketing, "chkAcceptMarketing")
        Me.chkAcceptMarketing.Name = "chkAcceptMarketing"
        Me.chkAcceptMarketing.UseVisualStyleBackColor = True
        '
        'btnReadAndUnderstood
        '
        resources.ApplyResources(Me.btnReadAndUnderstood, "btnReadAndUnderstood")
        Me.btnReadAndUnderstood.Name = "btnReadAndUnderstood"
        Me.btnReadAndUnderstood.UseVisualStyleBackColor = True
        '
        'LabelIntro
        '
        resources.ApplyResources(Me.LabelIntro, "LabelIntro")
        Me.LabelIntro.Name = "LabelIntro"
        '
        'LabelHeader
        '
        resources.ApplyResources(Me.LabelHeader, "LabelHeader")
        Me.LabelHeader.Name = "LabelHeader"
        '
        'Panel1
        '
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.LabelTextMarketing)
        Me.Panel1.Controls.Add(Me.LabelTextInformation)
        Me.Panel1.Controls.Add(Me.LabelHeader)
        Me.Panel1.Controls.Add(Me.LabelInformation)
        Me.Panel1.Controls.Add(Me.LabelMarketing)
        Me.Panel1.Controls.Add(Me.chkAcceptInformation)
        Me.Panel1.Controls.Add(Me.chkAcceptMarketing)
        resources.ApplyResources(Me.Panel1, "Panel1")
        Me.Panel1.Name = "Panel1"
        '
        'LabelTextMarketing
        '
        Me.LabelTextMarketing.BackColor = System.Drawing.SystemColors.Window
        resources.ApplyResources(Me.LabelTextMarketing, "LabelTextMarketing")
        Me.LabelTextMarketing.Name = "LabelTextMarketing"
        '
        'LabelTextInformation
        '
        Me.LabelTextInformation.BackColor = System.Drawing.SystemColors.Window
        resources.ApplyResources(Me.LabelTextInformation, "LabelTextInformation")
        Me.LabelTextInformation.Name = "LabelTextInformation"
        '
        'LabelTextRegistration
        '
        resources.ApplyResources(Me.LabelTextRegistration, "LabelTextRegistration")
        Me.LabelTextRegistration.Name = "LabelTextRegistration"
        '
        'LabelRevokeConsent
        '
        resources.ApplyResources(Me.LabelRevokeConsent, "LabelRevokeConsent")
        Me.LabelRevokeConsent.Name = "LabelRevokeConsent"
        '
        'btnDataPrivacy
        '
        resources.ApplyResources(Me.btnDataPrivacy, "btnDataPrivacy")
        Me.btnDataPrivacy.Image = My.Resources.Information24
        Me.btnDataPrivacy.Name = "btnDataPrivacy"
        Me.btnDataPrivacy.UseVisualStyleBackColor = True
        '
        'Panel2
        '
        Me.Panel2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel2.Controls.Add(Me.LabelHeaderRegistration)
        Me.Panel2.Controls.Add(Me.LabelTextRegistration)
        Me.Panel2.Controls.Add(Me.chkConsentRegistration)
        resources.ApplyResources(Me.Panel2, "Panel2")
        Me.Panel2.Name = "Panel2"
        '
        'LabelHeaderRegistration
        '
        resources.ApplyResources(Me.LabelHeaderRegistration, "LabelHeaderRegistration")
        Me.LabelHeaderRegistration.Name = "LabelHeaderRegistration"
        '
        'LabelEmai
        '
        resources.ApplyResources(Me.LabelEmai, "LabelEmai")
        Me.LabelEmai.Name = "LabelEmai"
        '
        'LinkLabelDalnonoSoftware
        '
        resources.ApplyResources(Me.LinkLabelDalnonoSoftware, "LinkLabelDalnonoSoftware")
        Me.LinkLabelDalnonoSoftware.Name = "LinkLabelDalnonoSoftware"
        Me.LinkLabelDalnonoSoftware.TabStop = True
        '
        'LabelThirdParties
        '
        resources.ApplyResources(Me.LabelThirdParties, "LabelThirdParties")
        Me.LabelThirdParties.Name = "LabelThirdParties"
        '
        'LinkLabel_Web
        '
        resources.ApplyResources(Me.LinkLabel_Web, "LinkLabel_Web")
        Me.LinkLabel_Web.Name = "LinkLabel_Web"
        Me.LinkLabel_Web.TabStop = True
        '
        'Label7
        '
        resources.ApplyResources(Me.Label7, "Label7")
        Me.Label7.Name = "Label7"
        '
        'Label5
        '
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.Name = "Label5"
        '
        'Label4
        '
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.Name = "Label4"
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.Name = "Label3"
        '
        'Label9
        '
        resources.ApplyResources(Me.Label9, "Label9")
        Me.Label9.Name = "Label9"
        '
        'PanelTop
        '
        resources.ApplyResources(Me.PanelTop, "PanelTop")
        Me.PanelTop.Controls.Add(Me.LabelIntro)
        Me.PanelTop.Controls.Add(Me.LabelThirdParties)
        Me.PanelTop.Controls.Add(Me.LabelRevokeConsent)
        Me.PanelTop.Controls.Add(Me.Panel2)
        Me.PanelTop.Controls.Add(Me.Panel1)
        Me.PanelTop.Name = "PanelTop"
        '
        'PanelBottom
        '
        Me.PanelBottom.Controls.Add(Me.picLogo)
        Me.PanelBottom.Controls.Add(Me.btnDataPrivacy)
        Me.PanelBottom.Controls.Add(Me.Label3)
        Me.PanelBottom.Controls.Add(Me.LinkLabel_Web)
        Me.PanelBottom.Controls.Add(Me.LabelEmai)
        Me.PanelBottom.Controls.Add(Me.btnReadAndUnderstood)
        Me.PanelBottom.Controls.Add(Me.Label7)
        Me.PanelBottom.Controls.Add(Me.LinkLabelDalnonoSoftware)
        Me.PanelBottom.Controls.Add(Me.Label5)
        Me.PanelBottom.Controls.Add(Me.Label9)
        Me.PanelBottom.Controls.Add(Me.Label4)
        resources.ApplyResources(Me.PanelBottom, "PanelBottom")
        Me.PanelBottom.Name = "PanelBottom"
        '
        'picLogo
        '
        resources.ApplyResources(Me.picLogo, "picLogo")
        Me.picLogo.BackgroundImage = My.Resources.Dalnono_without_MELTETIX_ERP
        Me.picLogo.Image = My.Resources.image002
        Me.picLogo.Name = "picLogo"
        Me.picLogo.TabStop = False
        '
        'frmDSGVO
        '
        Me.AcceptButton = Me.btnReadAndUnderstood
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.BackColor = System.Drawing.SystemColors.Window
        Me.Controls.Add(Me.PanelBottom)
        Me.Controls.Add(Me.PanelTop)
        Me.Name = "frmDSGVO"
        Me.TopMost = True
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.PanelTop.ResumeLayout(False)
        Me.PanelBottom.ResumeLayout(False)
        Me.PanelBottom.PerformLayout()
        CType(Me.picLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents LabelInformation As Label
    Friend WithEvents LabelMarketing As Label
    Friend WithEvents chkConsentRegistration As CheckBox
    Friend WithEvents chkAcceptInformation As CheckBox
    Friend WithEvents chkAcceptMarketing As CheckBox
    Friend WithEvents btnReadAndUnderstood As Button
    Friend WithEvents LabelIntro As Label
    Friend WithEvents LabelHeader As Label
    Friend WithEvents Panel1 As Panel
    Friend WithEvents LabelTextRegistration As Label
    Friend WithEvents LabelTextMarketing As Label
    Friend WithEvents LabelTextInformation As Label
    Friend WithEvents LabelRevokeConsent As Label
    Friend WithEvents btnDataPrivacy As Button
    Friend WithEvents Panel2 As Panel
    Friend WithEvents LabelHeaderRegistration As Label
    Friend WithEvents LabelEmai As Label
    Friend WithEvents LinkLabelDalnonoSoftware As LinkLabel
    Friend WithEvents LabelThirdParties As Label
    Friend WithEvents LinkLabel_Web As LinkLabel
    Friend WithEvents Label7 As Label
    Friend WithEvents Label5 As Label
    Friend WithEvents Label4 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents Label9 As Label
    Friend WithEvents PanelTop As Panel
    Friend WithEvents PanelBottom As Panel
    Friend WithEvents picLogo As PictureBox
End Class
