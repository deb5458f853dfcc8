<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmRegistration
  Inherits System.Windows.Forms.Form

#Region " FrameWork OOP "

  'Required by the Windows Form Designer
  Private components As System.ComponentModel.IContainer

  Friend WithEvents btnOk As System.Windows.Forms.Button
  Friend WithEvents RemainingDaysValue As System.Windows.Forms.Label
  Friend WithEvents ExpirationDateValue As System.Windows.Forms.Label
  Friend WithEvents lblRemainingDays As System.Windows.Forms.Label
  Friend WithEvents lblExpiryDate As System.Windows.Forms.Label
  Friend WithEvents lblRegKey8 As System.Windows.Forms.Label
  Friend WithEvents lblRegKey2 As System.Windows.Forms.Label
  Friend WithEvents btnEmail As System.Windows.Forms.Button
  Friend WithEvents btnInternet As System.Windows.Forms.Button
  Friend WithEvents panelTop As System.Windows.Forms.Panel
  Friend WithEvents lblBeamText As System.Windows.Forms.Label
  Friend WithEvents btnEdit As System.Windows.Forms.GroupBox
  Friend WithEvents txtUserID As System.Windows.Forms.TextBox
  Friend WithEvents Label1 As System.Windows.Forms.Label
  Friend WithEvents txtRequestKey As System.Windows.Forms.TextBox
  Friend WithEvents lblRegKey4 As System.Windows.Forms.Label
  Friend WithEvents picActivationResult As System.Windows.Forms.PictureBox
  Friend WithEvents btnActivate As System.Windows.Forms.Button
  Friend WithEvents txtAuthoristaionCode As System.Windows.Forms.TextBox
  Friend WithEvents lblRegKey5 As System.Windows.Forms.Label
  Friend WithEvents btnEditUserData As System.Windows.Forms.Button
  Friend WithEvents btnDataPrivacy As System.Windows.Forms.Button
  Friend WithEvents btnRequestOnline As System.Windows.Forms.Button
  Friend WithEvents ToolTip As System.Windows.Forms.ToolTip
  Friend WithEvents BackgroundWorker_Request As System.ComponentModel.BackgroundWorker
  Friend WithEvents Timer1 As System.Windows.Forms.Timer
  Friend WithEvents ProgressBar As System.Windows.Forms.ProgressBar
  Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
  Friend WithEvents GroupBoxOnlineActivation As System.Windows.Forms.GroupBox
  Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
  Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
  Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
  Friend WithEvents lblHeader_1 As System.Windows.Forms.Label
  Friend WithEvents panelBorderLeft As System.Windows.Forms.Panel
  Friend WithEvents PanelBorderRight As System.Windows.Forms.Panel
  Friend WithEvents panelBorderBottomTop As System.Windows.Forms.Panel
  Friend WithEvents PanelBorderBottomBottom As System.Windows.Forms.Panel
  Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
  Friend WithEvents btnCancel As System.Windows.Forms.Button
  Friend WithEvents TabPage4 As System.Windows.Forms.TabPage
  Friend WithEvents picOnlineStatus As System.Windows.Forms.PictureBox
  Friend WithEvents BackgroundWorker_Connection As System.ComponentModel.BackgroundWorker
  Friend WithEvents TabPage5 As System.Windows.Forms.TabPage
  Friend WithEvents picDalnonoLogo As System.Windows.Forms.PictureBox
  Friend WithEvents Label2 As System.Windows.Forms.Label
  Friend WithEvents LinkLabel_Mail As System.Windows.Forms.LinkLabel
  Friend WithEvents LinkLabel_Web As System.Windows.Forms.LinkLabel
  Friend WithEvents Label8 As System.Windows.Forms.Label
  Friend WithEvents Label7 As System.Windows.Forms.Label
  Friend WithEvents Label5 As System.Windows.Forms.Label
  Friend WithEvents Label4 As System.Windows.Forms.Label
  Friend WithEvents Label3 As System.Windows.Forms.Label
  Friend WithEvents Label9 As System.Windows.Forms.Label
  Friend WithEvents lblVersion As System.Windows.Forms.Label
  Friend WithEvents btnAllowEmail As System.Windows.Forms.Button
  Friend WithEvents lblBuildDateValue As System.Windows.Forms.Label
  Friend WithEvents lblBuild As System.Windows.Forms.Label
  Friend WithEvents Label6 As System.Windows.Forms.Label
  Friend WithEvents lblPlusKey As System.Windows.Forms.Label
  Friend WithEvents picPlusKey As System.Windows.Forms.PictureBox
  Friend WithEvents lblLog As System.Windows.Forms.Label
  Friend WithEvents TabPage7 As System.Windows.Forms.TabPage
  Friend WithEvents lblDebugCurrentUICultureValue As System.Windows.Forms.Label
  Friend WithEvents lblDebugCurrentUICulture As System.Windows.Forms.Label
  Friend WithEvents btnLanguage As System.Windows.Forms.Button
  Friend WithEvents Panel_Language As System.Windows.Forms.Panel
  Friend WithEvents txtRequestKey_ As System.Windows.Forms.TextBox
  Friend WithEvents lblRegKey4_ As System.Windows.Forms.Label
  Friend WithEvents btnHelp As System.Windows.Forms.Button
  Friend WithEvents HelpProvider As System.Windows.Forms.HelpProvider
  Friend WithEvents lblOSVersion As System.Windows.Forms.Label
  Friend WithEvents btnSettings As System.Windows.Forms.Button
  Friend WithEvents chkRegisterOffline As System.Windows.Forms.CheckBox
  Friend WithEvents txtEmailAdress As System.Windows.Forms.TextBox
  Friend WithEvents LabelEmail As System.Windows.Forms.Label
  Friend WithEvents btnDSVGO As System.Windows.Forms.Button
  Friend WithEvents lblOsVersionValue As System.Windows.Forms.Label
  Friend WithEvents LabelAgent As System.Windows.Forms.Label
  Friend WithEvents LabelAnswerCodeValue As System.Windows.Forms.Label
  Friend WithEvents LabelAnswerCode As System.Windows.Forms.Label

#End Region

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

#Region " Windows Form Designer generated code "

  <System.Diagnostics.DebuggerStepThrough()>
  Private Sub InitializeComponent()
    Me.components = New System.ComponentModel.Container()
    Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmRegistration))
    Me.btnOk = New System.Windows.Forms.Button()
    Me.RemainingDaysValue = New System.Windows.Forms.Label()
    Me.ExpirationDateValue = New System.Windows.Forms.Label()
    Me.lblRemainingDays = New System.Windows.Forms.Label()
    Me.lblExpiryDate = New System.Windows.Forms.Label()
    Me.lblRegKey8 = New System.Windows.Forms.Label()
    Me.lblRegKey2 = New System.Windows.Forms.Label()
    Me.btnEmail = New System.Windows.Forms.Button()
    Me.btnInternet = New System.Windows.Forms.Button()
    Me.panelTop = New System.Windows.Forms.Panel()
    Me.lblBeamText = New System.Windows.Forms.Label()
    Me.btnEdit = New System.Windows.Forms.GroupBox()
    Me.txtEmailAdress = New System.Windows.Forms.TextBox()
    Me.LabelEmail = New System.Windows.Forms.Label()
    Me.btnEditUserData = New System.Windows.Forms.Button()
    Me.txtUserID = New System.Windows.Forms.TextBox()
    Me.Label1 = New System.Windows.Forms.Label()
    Me.txtRequestKey = New System.Windows.Forms.TextBox()
    Me.lblRegKey4 = New System.Windows.Forms.Label()
    Me.ProgressBar = New System.Windows.Forms.ProgressBar()
    Me.picActivationResult = New System.Windows.Forms.PictureBox()
    Me.btnActivate = New System.Windows.Forms.Button()
    Me.txtAuthoristaionCode = New System.Windows.Forms.TextBox()
    Me.lblRegKey5 = New System.Windows.Forms.Label()
    Me.btnDataPrivacy = New System.Windows.Forms.Button()
    Me.btnRequestOnline = New System.Windows.Forms.Button()
    Me.ToolTip = New System.Windows.Forms.ToolTip(Me.components)
    Me.btnCancel = New System.Windows.Forms.Button()
    Me.btnAllowEmail = New System.Windows.Forms.Button()
    Me.btnSettings = New System.Windows.Forms.Button()
    Me.btnLanguage = New System.Windows.Forms.Button()
    Me.picPlusKey = New System.Windows.Forms.PictureBox()
    Me.btnDSVGO = New System.Windows.Forms.Button()
    Me.BackgroundWorker_Request = New System.ComponentModel.BackgroundWorker()
    Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
    Me.GroupBox1 = New System.Windows.Forms.GroupBox()
    Me.GroupBoxOnlineActivation = New System.Windows.Forms.GroupBox()
    Me.picOnlineStatus = New System.Windows.Forms.PictureBox()
    Me.TabControl1 = New System.Windows.Forms.TabControl()
    Me.TabPage4 = New System.Windows.Forms.TabPage()
    Me.btnHelp = New System.Windows.Forms.Button()
    Me.txtRequestKey_ = New System.Windows.Forms.TextBox()
    Me.lblRegKey4_ = New System.Windows.Forms.Label()
    Me.Panel_Language = New System.Windows.Forms.Panel()
    Me.lblPlusKey = New System.Windows.Forms.Label()
    Me.TabPage3 = New System.Windows.Forms.TabPage()
    Me.TabPage1 = New System.Windows.Forms.TabPage()
    Me.TabPage2 = New System.Windows.Forms.TabPage()
    Me.chkRegisterOffline = New System.Windows.Forms.CheckBox()
    Me.TabPage5 = New System.Windows.Forms.TabPage()
    Me.lblLog = New System.Windows.Forms.Label()
    Me.Label6 = New System.Windows.Forms.Label()
    Me.lblBuildDateValue = New System.Windows.Forms.Label()
    Me.lblBuild = New System.Windows.Forms.Label()
    Me.lblVersion = New System.Windows.Forms.Label()
    Me.LinkLabel_Mail = New System.Windows.Forms.LinkLabel()
    Me.LinkLabel_Web = New System.Windows.Forms.LinkLabel()
    Me.Label8 = New System.Windows.Forms.Label()
    Me.Label7 = New System.Windows.Forms.Label()
    Me.Label5 = New System.Windows.Forms.Label()
    Me.Label4 = New System.Windows.Forms.Label()
    Me.Label3 = New System.Windows.Forms.Label()
    Me.Label9 = New System.Windows.Forms.Label()
    Me.picDalnonoLogo = New System.Windows.Forms.PictureBox()
    Me.Label2 = New System.Windows.Forms.Label()
    Me.TabPage7 = New System.Windows.Forms.TabPage()
    Me.LabelAnswerCodeValue = New System.Windows.Forms.Label()
    Me.LabelAnswerCode = New System.Windows.Forms.Label()
    Me.LabelAgent = New System.Windows.Forms.Label()
    Me.lblOsVersionValue = New System.Windows.Forms.Label()
    Me.lblOSVersion = New System.Windows.Forms.Label()
    Me.lblDebugCurrentUICultureValue = New System.Windows.Forms.Label()
    Me.lblDebugCurrentUICulture = New System.Windows.Forms.Label()
    Me.lblHeader_1 = New System.Windows.Forms.Label()
    Me.panelBorderLeft = New System.Windows.Forms.Panel()
    Me.PanelBorderRight = New System.Windows.Forms.Panel()
    Me.panelBorderBottomTop = New System.Windows.Forms.Panel()
    Me.PanelBorderBottomBottom = New System.Windows.Forms.Panel()
    Me.BackgroundWorker_Connection = New System.ComponentModel.BackgroundWorker()
    Me.HelpProvider = New System.Windows.Forms.HelpProvider()
    Me.panelTop.SuspendLayout()
    Me.btnEdit.SuspendLayout()
    CType(Me.picActivationResult, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.picPlusKey, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.GroupBox1.SuspendLayout()
    Me.GroupBoxOnlineActivation.SuspendLayout()
    CType(Me.picOnlineStatus, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.TabControl1.SuspendLayout()
    Me.TabPage4.SuspendLayout()
    Me.Panel_Language.SuspendLayout()
    Me.TabPage3.SuspendLayout()
    Me.TabPage1.SuspendLayout()
    Me.TabPage2.SuspendLayout()
    Me.TabPage5.SuspendLayout()
    CType(Me.picDalnonoLogo, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.TabPage7.SuspendLayout()
    Me.SuspendLayout()
    '
    'btnOk
    '
    resources.ApplyResources(Me.btnOk, "btnOk")
    Me.btnOk.DialogResult = System.Windows.Forms.DialogResult.OK
    Me.btnOk.Name = "btnOk"
    Me.btnOk.UseVisualStyleBackColor = True
    '
    'RemainingDaysValue
    '
    resources.ApplyResources(Me.RemainingDaysValue, "RemainingDaysValue")
    Me.RemainingDaysValue.ForeColor = System.Drawing.Color.OrangeRed
    Me.RemainingDaysValue.Name = "RemainingDaysValue"
    '
    'ExpirationDateValue
    '
    resources.ApplyResources(Me.ExpirationDateValue, "ExpirationDateValue")
    Me.ExpirationDateValue.Name = "ExpirationDateValue"
    '
    'lblRemainingDays
    '
    resources.ApplyResources(Me.lblRemainingDays, "lblRemainingDays")
    Me.lblRemainingDays.Name = "lblRemainingDays"
    '
    'lblExpiryDate
    '
    resources.ApplyResources(Me.lblExpiryDate, "lblExpiryDate")
    Me.lblExpiryDate.Name = "lblExpiryDate"
    '
    'lblRegKey8
    '
    Me.lblRegKey8.BackColor = System.Drawing.Color.Transparent
    resources.ApplyResources(Me.lblRegKey8, "lblRegKey8")
    Me.lblRegKey8.Name = "lblRegKey8"
    '
    'lblRegKey2
    '
    Me.lblRegKey2.BackColor = System.Drawing.Color.Transparent
    resources.ApplyResources(Me.lblRegKey2, "lblRegKey2")
    Me.lblRegKey2.Name = "lblRegKey2"
    '
    'btnEmail
    '
    Me.btnEmail.Image = My.Resources.Mail_16x16
    resources.ApplyResources(Me.btnEmail, "btnEmail")
    Me.btnEmail.Name = "btnEmail"
    Me.btnEmail.UseVisualStyleBackColor = True
    '
    'btnInternet
    '
    resources.ApplyResources(Me.btnInternet, "btnInternet")
    Me.btnInternet.Name = "btnInternet"
    Me.btnInternet.UseVisualStyleBackColor = True
    '
    'panelTop
    '
    Me.panelTop.BackgroundImage = My.Resources.HeaderSteel_Dalnono_Logo_816x104x96__dpi
    resources.ApplyResources(Me.panelTop, "panelTop")
    Me.panelTop.Controls.Add(Me.lblBeamText)
    Me.panelTop.Name = "panelTop"
    '
    'lblBeamText
    '
    resources.ApplyResources(Me.lblBeamText, "lblBeamText")
    Me.lblBeamText.BackColor = System.Drawing.Color.Transparent
    Me.lblBeamText.ForeColor = System.Drawing.SystemColors.ControlDarkDark
    Me.lblBeamText.Name = "lblBeamText"
    '
    'btnEdit
    '
    Me.btnEdit.BackColor = System.Drawing.SystemColors.Window
    Me.btnEdit.Controls.Add(Me.txtEmailAdress)
    Me.btnEdit.Controls.Add(Me.LabelEmail)
    Me.btnEdit.Controls.Add(Me.btnEditUserData)
    Me.btnEdit.Controls.Add(Me.txtUserID)
    Me.btnEdit.Controls.Add(Me.Label1)
    Me.btnEdit.Controls.Add(Me.txtRequestKey)
    Me.btnEdit.Controls.Add(Me.lblRegKey4)
    resources.ApplyResources(Me.btnEdit, "btnEdit")
    Me.btnEdit.ForeColor = System.Drawing.SystemColors.ControlText
    Me.btnEdit.Name = "btnEdit"
    Me.btnEdit.TabStop = False
    '
    'txtEmailAdress
    '
    resources.ApplyResources(Me.txtEmailAdress, "txtEmailAdress")
    Me.txtEmailAdress.Name = "txtEmailAdress"
    Me.txtEmailAdress.ReadOnly = True
    Me.HelpProvider.SetShowHelp(Me.txtEmailAdress, CType(resources.GetObject("txtEmailAdress.ShowHelp"), Boolean))
    '
    'LabelEmail
    '
    resources.ApplyResources(Me.LabelEmail, "LabelEmail")
    Me.LabelEmail.Name = "LabelEmail"
    Me.HelpProvider.SetShowHelp(Me.LabelEmail, CType(resources.GetObject("LabelEmail.ShowHelp"), Boolean))
    '
    'btnEditUserData
    '
    resources.ApplyResources(Me.btnEditUserData, "btnEditUserData")
    Me.btnEditUserData.ForeColor = System.Drawing.SystemColors.ControlText
    Me.btnEditUserData.Name = "btnEditUserData"
    Me.btnEditUserData.UseVisualStyleBackColor = True
    '
    'txtUserID
    '
    resources.ApplyResources(Me.txtUserID, "txtUserID")
    Me.txtUserID.Name = "txtUserID"
    Me.txtUserID.ReadOnly = True
    '
    'Label1
    '
    resources.ApplyResources(Me.Label1, "Label1")
    Me.Label1.Name = "Label1"
    '
    'txtRequestKey
    '
    resources.ApplyResources(Me.txtRequestKey, "txtRequestKey")
    Me.txtRequestKey.Name = "txtRequestKey"
    Me.txtRequestKey.ReadOnly = True
    '
    'lblRegKey4
    '
    resources.ApplyResources(Me.lblRegKey4, "lblRegKey4")
    Me.lblRegKey4.Name = "lblRegKey4"
    '
    'ProgressBar
    '
    resources.ApplyResources(Me.ProgressBar, "ProgressBar")
    Me.ProgressBar.Name = "ProgressBar"
    '
    'picActivationResult
    '
    resources.ApplyResources(Me.picActivationResult, "picActivationResult")
    Me.picActivationResult.BackgroundImage = My.Resources.Error_img
    Me.picActivationResult.Name = "picActivationResult"
    Me.picActivationResult.TabStop = False
    '
    'btnActivate
    '
    resources.ApplyResources(Me.btnActivate, "btnActivate")
    Me.btnActivate.Name = "btnActivate"
    Me.btnActivate.UseVisualStyleBackColor = True
    '
    'txtAuthoristaionCode
    '
    resources.ApplyResources(Me.txtAuthoristaionCode, "txtAuthoristaionCode")
    Me.txtAuthoristaionCode.Name = "txtAuthoristaionCode"
    '
    'lblRegKey5
    '
    resources.ApplyResources(Me.lblRegKey5, "lblRegKey5")
    Me.lblRegKey5.Name = "lblRegKey5"
    '
    'btnDataPrivacy
    '
    resources.ApplyResources(Me.btnDataPrivacy, "btnDataPrivacy")
    Me.btnDataPrivacy.ForeColor = System.Drawing.SystemColors.ControlText
    Me.btnDataPrivacy.Image = My.Resources.Information24
    Me.btnDataPrivacy.Name = "btnDataPrivacy"
    Me.btnDataPrivacy.UseVisualStyleBackColor = True
    '
    'btnRequestOnline
    '
    resources.ApplyResources(Me.btnRequestOnline, "btnRequestOnline")
    Me.btnRequestOnline.ForeColor = System.Drawing.SystemColors.ControlText
    Me.btnRequestOnline.Name = "btnRequestOnline"
    Me.btnRequestOnline.UseVisualStyleBackColor = True
    '
    'ToolTip
    '
    Me.ToolTip.AutoPopDelay = 8000
    Me.ToolTip.InitialDelay = 500
    Me.ToolTip.ReshowDelay = 100
    Me.ToolTip.ToolTipIcon = System.Windows.Forms.ToolTipIcon.Info
    '
    'btnCancel
    '
    resources.ApplyResources(Me.btnCancel, "btnCancel")
    Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
    Me.btnCancel.Name = "btnCancel"
    Me.ToolTip.SetToolTip(Me.btnCancel, resources.GetString("btnCancel.ToolTip"))
    Me.btnCancel.UseVisualStyleBackColor = True
    '
    'btnAllowEmail
    '
    resources.ApplyResources(Me.btnAllowEmail, "btnAllowEmail")
    Me.btnAllowEmail.Image = My.Resources.Tel_24x24
    Me.btnAllowEmail.Name = "btnAllowEmail"
    Me.ToolTip.SetToolTip(Me.btnAllowEmail, resources.GetString("btnAllowEmail.ToolTip"))
    Me.btnAllowEmail.UseVisualStyleBackColor = True
    '
    'btnSettings
    '
    Me.btnSettings.Image = My.Resources.Configuration
    resources.ApplyResources(Me.btnSettings, "btnSettings")
    Me.btnSettings.Name = "btnSettings"
    Me.ToolTip.SetToolTip(Me.btnSettings, resources.GetString("btnSettings.ToolTip"))
    Me.btnSettings.UseVisualStyleBackColor = True
    '
    'btnLanguage
    '
    Me.btnLanguage.BackgroundImage = My.Resources.Language
    resources.ApplyResources(Me.btnLanguage, "btnLanguage")
    Me.btnLanguage.Name = "btnLanguage"
    Me.ToolTip.SetToolTip(Me.btnLanguage, resources.GetString("btnLanguage.ToolTip"))
    Me.btnLanguage.UseVisualStyleBackColor = True
    '
    'picPlusKey
    '
    Me.picPlusKey.BackgroundImage = My.Resources.PlusKey
    resources.ApplyResources(Me.picPlusKey, "picPlusKey")
    Me.picPlusKey.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
    Me.picPlusKey.Name = "picPlusKey"
    Me.picPlusKey.TabStop = False
    Me.ToolTip.SetToolTip(Me.picPlusKey, resources.GetString("picPlusKey.ToolTip"))
    '
    'btnDSVGO
    '
    resources.ApplyResources(Me.btnDSVGO, "btnDSVGO")
    Me.btnDSVGO.Name = "btnDSVGO"
    Me.ToolTip.SetToolTip(Me.btnDSVGO, resources.GetString("btnDSVGO.ToolTip"))
    Me.btnDSVGO.UseVisualStyleBackColor = True
    '
    'BackgroundWorker_Request
    '
    Me.BackgroundWorker_Request.WorkerReportsProgress = True
    Me.BackgroundWorker_Request.WorkerSupportsCancellation = True
    '
    'Timer1
    '
    '
    'GroupBox1
    '
    Me.GroupBox1.Controls.Add(Me.lblExpiryDate)
    Me.GroupBox1.Controls.Add(Me.ExpirationDateValue)
    Me.GroupBox1.Controls.Add(Me.lblRemainingDays)
    Me.GroupBox1.Controls.Add(Me.RemainingDaysValue)
    resources.ApplyResources(Me.GroupBox1, "GroupBox1")
    Me.GroupBox1.Name = "GroupBox1"
    Me.GroupBox1.TabStop = False
    '
    'GroupBoxOnlineActivation
    '
    Me.GroupBoxOnlineActivation.BackColor = System.Drawing.SystemColors.Menu
    resources.ApplyResources(Me.GroupBoxOnlineActivation, "GroupBoxOnlineActivation")
    Me.GroupBoxOnlineActivation.Controls.Add(Me.picOnlineStatus)
    Me.GroupBoxOnlineActivation.Controls.Add(Me.ProgressBar)
    Me.GroupBoxOnlineActivation.Controls.Add(Me.btnRequestOnline)
    Me.GroupBoxOnlineActivation.ForeColor = System.Drawing.SystemColors.ControlText
    Me.GroupBoxOnlineActivation.Name = "GroupBoxOnlineActivation"
    Me.GroupBoxOnlineActivation.TabStop = False
    '
    'picOnlineStatus
    '
    Me.picOnlineStatus.BackgroundImage = My.Resources.Ball_yellow
    resources.ApplyResources(Me.picOnlineStatus, "picOnlineStatus")
    Me.picOnlineStatus.Name = "picOnlineStatus"
    Me.picOnlineStatus.TabStop = False
    '
    'TabControl1
    '
    Me.TabControl1.Controls.Add(Me.TabPage4)
    Me.TabControl1.Controls.Add(Me.TabPage3)
    Me.TabControl1.Controls.Add(Me.TabPage1)
    Me.TabControl1.Controls.Add(Me.TabPage2)
    Me.TabControl1.Controls.Add(Me.TabPage5)
    Me.TabControl1.Controls.Add(Me.TabPage7)
    resources.ApplyResources(Me.TabControl1, "TabControl1")
    Me.TabControl1.Name = "TabControl1"
    Me.TabControl1.SelectedIndex = 0
    '
    'TabPage4
    '
    Me.TabPage4.Controls.Add(Me.btnHelp)
    Me.TabPage4.Controls.Add(Me.txtRequestKey_)
    Me.TabPage4.Controls.Add(Me.picPlusKey)
    Me.TabPage4.Controls.Add(Me.lblRegKey4_)
    Me.TabPage4.Controls.Add(Me.btnLanguage)
    Me.TabPage4.Controls.Add(Me.btnActivate)
    Me.TabPage4.Controls.Add(Me.picActivationResult)
    Me.TabPage4.Controls.Add(Me.lblRegKey5)
    Me.TabPage4.Controls.Add(Me.txtAuthoristaionCode)
    Me.TabPage4.Controls.Add(Me.btnSettings)
    Me.TabPage4.Controls.Add(Me.Panel_Language)
    resources.ApplyResources(Me.TabPage4, "TabPage4")
    Me.TabPage4.Name = "TabPage4"
    Me.TabPage4.UseVisualStyleBackColor = True
    '
    'btnHelp
    '
    Me.btnHelp.Image = My.Resources.Question_24_24_RGBA
    resources.ApplyResources(Me.btnHelp, "btnHelp")
    Me.btnHelp.Name = "btnHelp"
    Me.btnHelp.UseVisualStyleBackColor = True
    '
    'txtRequestKey_
    '
    resources.ApplyResources(Me.txtRequestKey_, "txtRequestKey_")
    Me.txtRequestKey_.Name = "txtRequestKey_"
    Me.txtRequestKey_.ReadOnly = True
    '
    'lblRegKey4_
    '
    resources.ApplyResources(Me.lblRegKey4_, "lblRegKey4_")
    Me.lblRegKey4_.Name = "lblRegKey4_"
    '
    'Panel_Language
    '
    Me.Panel_Language.BackColor = System.Drawing.Color.Transparent
    Me.Panel_Language.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
    Me.Panel_Language.Controls.Add(Me.lblPlusKey)
    resources.ApplyResources(Me.Panel_Language, "Panel_Language")
    Me.Panel_Language.Name = "Panel_Language"
    '
    'lblPlusKey
    '
    Me.lblPlusKey.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
    resources.ApplyResources(Me.lblPlusKey, "lblPlusKey")
    Me.lblPlusKey.Name = "lblPlusKey"
    '
    'TabPage3
    '
    Me.TabPage3.Controls.Add(Me.btnEdit)
    resources.ApplyResources(Me.TabPage3, "TabPage3")
    Me.TabPage3.Name = "TabPage3"
    Me.TabPage3.UseVisualStyleBackColor = True
    '
    'TabPage1
    '
    Me.TabPage1.Controls.Add(Me.lblRegKey2)
    Me.TabPage1.Controls.Add(Me.btnInternet)
    resources.ApplyResources(Me.TabPage1, "TabPage1")
    Me.TabPage1.Name = "TabPage1"
    Me.TabPage1.UseVisualStyleBackColor = True
    '
    'TabPage2
    '
    Me.TabPage2.Controls.Add(Me.chkRegisterOffline)
    Me.TabPage2.Controls.Add(Me.btnAllowEmail)
    Me.TabPage2.Controls.Add(Me.lblRegKey8)
    Me.TabPage2.Controls.Add(Me.btnEmail)
    resources.ApplyResources(Me.TabPage2, "TabPage2")
    Me.TabPage2.Name = "TabPage2"
    Me.TabPage2.UseVisualStyleBackColor = True
    '
    'chkRegisterOffline
    '
    resources.ApplyResources(Me.chkRegisterOffline, "chkRegisterOffline")
    Me.chkRegisterOffline.Name = "chkRegisterOffline"
    Me.chkRegisterOffline.UseVisualStyleBackColor = True
    '
    'TabPage5
    '
    Me.TabPage5.BackColor = System.Drawing.SystemColors.Window
    Me.TabPage5.Controls.Add(Me.lblLog)
    Me.TabPage5.Controls.Add(Me.Label6)
    Me.TabPage5.Controls.Add(Me.lblBuildDateValue)
    Me.TabPage5.Controls.Add(Me.lblBuild)
    Me.TabPage5.Controls.Add(Me.lblVersion)
    Me.TabPage5.Controls.Add(Me.LinkLabel_Mail)
    Me.TabPage5.Controls.Add(Me.LinkLabel_Web)
    Me.TabPage5.Controls.Add(Me.Label8)
    Me.TabPage5.Controls.Add(Me.Label7)
    Me.TabPage5.Controls.Add(Me.Label5)
    Me.TabPage5.Controls.Add(Me.Label4)
    Me.TabPage5.Controls.Add(Me.Label3)
    Me.TabPage5.Controls.Add(Me.Label9)
    Me.TabPage5.Controls.Add(Me.picDalnonoLogo)
    Me.TabPage5.Controls.Add(Me.Label2)
    resources.ApplyResources(Me.TabPage5, "TabPage5")
    Me.TabPage5.Name = "TabPage5"
    '
    'lblLog
    '
    resources.ApplyResources(Me.lblLog, "lblLog")
    Me.lblLog.Name = "lblLog"
    '
    'Label6
    '
    resources.ApplyResources(Me.Label6, "Label6")
    Me.Label6.Name = "Label6"
    '
    'lblBuildDateValue
    '
    resources.ApplyResources(Me.lblBuildDateValue, "lblBuildDateValue")
    Me.lblBuildDateValue.Name = "lblBuildDateValue"
    '
    'lblBuild
    '
    resources.ApplyResources(Me.lblBuild, "lblBuild")
    Me.lblBuild.Name = "lblBuild"
    '
    'lblVersion
    '
    resources.ApplyResources(Me.lblVersion, "lblVersion")
    Me.lblVersion.Name = "lblVersion"
    '
    'LinkLabel_Mail
    '
    resources.ApplyResources(Me.LinkLabel_Mail, "LinkLabel_Mail")
    Me.LinkLabel_Mail.Name = "LinkLabel_Mail"
    Me.LinkLabel_Mail.TabStop = True
    '
    'LinkLabel_Web
    '
    resources.ApplyResources(Me.LinkLabel_Web, "LinkLabel_Web")
    Me.LinkLabel_Web.Name = "LinkLabel_Web"
    Me.LinkLabel_Web.TabStop = True
    '
    'Label8
    '
    resources.ApplyResources(Me.Label8, "Label8")
    Me.Label8.Name = "Label8"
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
    'picDalnonoLogo
    '
    resources.ApplyResources(Me.picDalnonoLogo, "picDalnonoLogo")
    Me.picDalnonoLogo.Image = My.Resources.image002
    Me.picDalnonoLogo.Name = "picDalnonoLogo"
    Me.picDalnonoLogo.TabStop = False
    '
    'Label2
    '
    resources.ApplyResources(Me.Label2, "Label2")
    Me.Label2.Name = "Label2"
    '
    'TabPage7
    '
    Me.TabPage7.Controls.Add(Me.LabelAnswerCodeValue)
    Me.TabPage7.Controls.Add(Me.LabelAnswerCode)
    Me.TabPage7.Controls.Add(Me.LabelAgent)
    Me.TabPage7.Controls.Add(Me.lblOsVersionValue)
    Me.TabPage7.Controls.Add(Me.lblOSVersion)
    Me.TabPage7.Controls.Add(Me.lblDebugCurrentUICultureValue)
    Me.TabPage7.Controls.Add(Me.lblDebugCurrentUICulture)
    resources.ApplyResources(Me.TabPage7, "TabPage7")
    Me.TabPage7.Name = "TabPage7"
    Me.TabPage7.UseVisualStyleBackColor = True
    '
    'LabelAnswerCodeValue
    '
    resources.ApplyResources(Me.LabelAnswerCodeValue, "LabelAnswerCodeValue")
    Me.LabelAnswerCodeValue.Name = "LabelAnswerCodeValue"
    '
    'LabelAnswerCode
    '
    resources.ApplyResources(Me.LabelAnswerCode, "LabelAnswerCode")
    Me.LabelAnswerCode.Name = "LabelAnswerCode"
    '
    'LabelAgent
    '
    resources.ApplyResources(Me.LabelAgent, "LabelAgent")
    Me.LabelAgent.Name = "LabelAgent"
    Me.HelpProvider.SetShowHelp(Me.LabelAgent, CType(resources.GetObject("LabelAgent.ShowHelp"), Boolean))
    '
    'lblOsVersionValue
    '
    resources.ApplyResources(Me.lblOsVersionValue, "lblOsVersionValue")
    Me.lblOsVersionValue.Name = "lblOsVersionValue"
    '
    'lblOSVersion
    '
    resources.ApplyResources(Me.lblOSVersion, "lblOSVersion")
    Me.lblOSVersion.Name = "lblOSVersion"
    '
    'lblDebugCurrentUICultureValue
    '
    resources.ApplyResources(Me.lblDebugCurrentUICultureValue, "lblDebugCurrentUICultureValue")
    Me.lblDebugCurrentUICultureValue.Name = "lblDebugCurrentUICultureValue"
    '
    'lblDebugCurrentUICulture
    '
    resources.ApplyResources(Me.lblDebugCurrentUICulture, "lblDebugCurrentUICulture")
    Me.lblDebugCurrentUICulture.Name = "lblDebugCurrentUICulture"
    '
    'lblHeader_1
    '
    Me.lblHeader_1.BackColor = System.Drawing.SystemColors.Window
    resources.ApplyResources(Me.lblHeader_1, "lblHeader_1")
    Me.lblHeader_1.ForeColor = System.Drawing.SystemColors.ControlDarkDark
    Me.lblHeader_1.Name = "lblHeader_1"
    '
    'panelBorderLeft
    '
    Me.panelBorderLeft.BackColor = System.Drawing.SystemColors.AppWorkspace
    resources.ApplyResources(Me.panelBorderLeft, "panelBorderLeft")
    Me.panelBorderLeft.Name = "panelBorderLeft"
    '
    'PanelBorderRight
    '
    resources.ApplyResources(Me.PanelBorderRight, "PanelBorderRight")
    Me.PanelBorderRight.BackColor = System.Drawing.SystemColors.AppWorkspace
    Me.PanelBorderRight.Name = "PanelBorderRight"
    '
    'panelBorderBottomTop
    '
    resources.ApplyResources(Me.panelBorderBottomTop, "panelBorderBottomTop")
    Me.panelBorderBottomTop.BackColor = System.Drawing.SystemColors.AppWorkspace
    Me.panelBorderBottomTop.Name = "panelBorderBottomTop"
    '
    'PanelBorderBottomBottom
    '
    resources.ApplyResources(Me.PanelBorderBottomBottom, "PanelBorderBottomBottom")
    Me.PanelBorderBottomBottom.BackColor = System.Drawing.SystemColors.AppWorkspace
    Me.PanelBorderBottomBottom.Name = "PanelBorderBottomBottom"
    '
    'BackgroundWorker_Connection
    '
    '
    'frmRegistration
    '
    Me.AcceptButton = Me.btnOk
    resources.ApplyResources(Me, "$this")
    Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
    Me.BackColor = System.Drawing.SystemColors.Window
    Me.Controls.Add(Me.btnDSVGO)
    Me.Controls.Add(Me.btnOk)
    Me.Controls.Add(Me.btnCancel)
    Me.Controls.Add(Me.PanelBorderBottomBottom)
    Me.Controls.Add(Me.panelBorderBottomTop)
    Me.Controls.Add(Me.PanelBorderRight)
    Me.Controls.Add(Me.panelBorderLeft)
    Me.Controls.Add(Me.lblHeader_1)
    Me.Controls.Add(Me.btnDataPrivacy)
    Me.Controls.Add(Me.TabControl1)
    Me.Controls.Add(Me.GroupBoxOnlineActivation)
    Me.Controls.Add(Me.GroupBox1)
    Me.Controls.Add(Me.panelTop)
    Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
    Me.Name = "frmRegistration"
    Me.panelTop.ResumeLayout(False)
    Me.panelTop.PerformLayout()
    Me.btnEdit.ResumeLayout(False)
    Me.btnEdit.PerformLayout()
    CType(Me.picActivationResult, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.picPlusKey, System.ComponentModel.ISupportInitialize).EndInit()
    Me.GroupBox1.ResumeLayout(False)
    Me.GroupBox1.PerformLayout()
    Me.GroupBoxOnlineActivation.ResumeLayout(False)
    CType(Me.picOnlineStatus, System.ComponentModel.ISupportInitialize).EndInit()
    Me.TabControl1.ResumeLayout(False)
    Me.TabPage4.ResumeLayout(False)
    Me.TabPage4.PerformLayout()
    Me.Panel_Language.ResumeLayout(False)
    Me.TabPage3.ResumeLayout(False)
    Me.TabPage1.ResumeLayout(False)
    Me.TabPage2.ResumeLayout(False)
    Me.TabPage2.PerformLayout()
    Me.TabPage5.ResumeLayout(False)
    Me.TabPage5.PerformLayout()
    CType(Me.picDalnonoLogo, System.ComponentModel.ISupportInitialize).EndInit()
    Me.TabPage7.ResumeLayout(False)
    Me.TabPage7.PerformLayout()
    Me.ResumeLayout(False)

  End Sub
#End Region

End Class
