<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmUserData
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmUserData))
        Me.panelTop = New System.Windows.Forms.Panel()
        Me.lblBeamText = New System.Windows.Forms.Label()
        Me.panelBottom = New System.Windows.Forms.Panel()
        Me.LabelDeviceDPI = New System.Windows.Forms.Label()
        Me.btnEs = New System.Windows.Forms.Button()
        Me.btnUs = New System.Windows.Forms.Button()
        Me.btnNO = New System.Windows.Forms.Button()
        Me.btnRu = New System.Windows.Forms.Button()
        Me.btnCHS = New System.Windows.Forms.Button()
        Me.btnFR = New System.Windows.Forms.Button()
        Me.btnNL = New System.Windows.Forms.Button()
        Me.btnIT = New System.Windows.Forms.Button()
        Me.btnDataPrivacy = New System.Windows.Forms.Button()
        Me.btnCs = New System.Windows.Forms.Button()
        Me.btnPl = New System.Windows.Forms.Button()
        Me.btnGb = New System.Windows.Forms.Button()
        Me.btnDe = New System.Windows.Forms.Button()
        Me.btnOk = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnApply = New System.Windows.Forms.Button()
        Me.panelBorderBottomTop = New System.Windows.Forms.Panel()
        Me.GroupBox_UserID = New System.Windows.Forms.GroupBox()
        Me.btnCopy = New System.Windows.Forms.Button()
        Me.lblVal_UserID = New System.Windows.Forms.Label()
        Me.lblDes_UserID = New System.Windows.Forms.Label()
        Me.lblHeader_1 = New System.Windows.Forms.Label()
        Me.panelBorderLeft = New System.Windows.Forms.Panel()
        Me.txtval_Company = New System.Windows.Forms.TextBox()
        Me.Panel_RequiredData = New System.Windows.Forms.Panel()
        Me.PanelEmail = New System.Windows.Forms.Panel()
        Me.txtval_Email = New System.Windows.Forms.TextBox()
        Me.btnInfo_Email = New System.Windows.Forms.Button()
        Me.LabelStarCountry = New System.Windows.Forms.Label()
        Me.lblStar = New System.Windows.Forms.Label()
        Me.cboCountry = New System.Windows.Forms.ComboBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.cboSalutaion = New System.Windows.Forms.ComboBox()
        Me.txtval_FirstName = New System.Windows.Forms.TextBox()
        Me.txtval_LastName = New System.Windows.Forms.TextBox()
        Me.txtval_Street = New System.Windows.Forms.TextBox()
        Me.txtval_Postcode = New System.Windows.Forms.TextBox()
        Me.txtval_Town = New System.Windows.Forms.TextBox()
        Me.txtval_Phone = New System.Windows.Forms.TextBox()
        Me.PanelBorderRight = New System.Windows.Forms.Panel()
        Me.ErrorProviderDSGVO = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.btnDSGVO = New System.Windows.Forms.Button()
        Me.ToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.GroupBox_OptionalData = New System.Windows.Forms.GroupBox()
        Me.PanelBorderBottomBottom = New System.Windows.Forms.Panel()
        Me.chkAutomatedRegistrationAllowed = New System.Windows.Forms.CheckBox()
        Me.lblAllowingAutoRegistration = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.lblStar_DSGVO = New System.Windows.Forms.Label()
        Me.ErrorProviderEmail = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.panelTop.SuspendLayout()
        Me.panelBottom.SuspendLayout()
        Me.GroupBox_UserID.SuspendLayout()
        Me.Panel_RequiredData.SuspendLayout()
        Me.PanelEmail.SuspendLayout()
        CType(Me.ErrorProviderDSGVO, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox_OptionalData.SuspendLayout()
        CType(Me.ErrorProviderEmail, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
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
        'panelBottom
        '
        resources.ApplyResources(Me.panelBottom, "panelBottom")
        Me.panelBottom.BackColor = System.Drawing.SystemColors.Control
        Me.panelBottom.Controls.Add(Me.LabelDeviceDPI)
        Me.panelBottom.Controls.Add(Me.btnEs)
        Me.panelBottom.Controls.Add(Me.btnUs)
        Me.panelBottom.Controls.Add(Me.btnNO)
        Me.panelBottom.Controls.Add(Me.btnRu)
        Me.panelBottom.Controls.Add(Me.btnCHS)
        Me.panelBottom.Controls.Add(Me.btnFR)
        Me.panelBottom.Controls.Add(Me.btnNL)
        Me.panelBottom.Controls.Add(Me.btnIT)
        Me.panelBottom.Controls.Add(Me.btnDataPrivacy)
        Me.panelBottom.Controls.Add(Me.btnCs)
        Me.panelBottom.Controls.Add(Me.btnPl)
        Me.panelBottom.Controls.Add(Me.btnGb)
        Me.panelBottom.Controls.Add(Me.btnDe)
        Me.panelBottom.Controls.Add(Me.btnOk)
        Me.panelBottom.Controls.Add(Me.btnCancel)
        Me.panelBottom.Controls.Add(Me.btnApply)
        Me.panelBottom.Name = "panelBottom"
        '
        'LabelDeviceDPI
        '
        resources.ApplyResources(Me.LabelDeviceDPI, "LabelDeviceDPI")
        Me.LabelDeviceDPI.Name = "LabelDeviceDPI"
        '
        'btnEs
        '
        resources.ApplyResources(Me.btnEs, "btnEs")
        Me.btnEs.Image = My.Resources.ES
        Me.btnEs.Name = "btnEs"
        Me.ToolTip.SetToolTip(Me.btnEs, resources.GetString("btnEs.ToolTip"))
        Me.btnEs.UseVisualStyleBackColor = True
        '
        'btnUs
        '
        resources.ApplyResources(Me.btnUs, "btnUs")
        Me.btnUs.Image = My.Resources.US
        Me.btnUs.Name = "btnUs"
        Me.ToolTip.SetToolTip(Me.btnUs, resources.GetString("btnUs.ToolTip"))
        Me.btnUs.UseVisualStyleBackColor = True
        '
        'btnNO
        '
        resources.ApplyResources(Me.btnNO, "btnNO")
        Me.btnNO.Image = My.Resources.NO
        Me.btnNO.Name = "btnNO"
        Me.ToolTip.SetToolTip(Me.btnNO, resources.GetString("btnNO.ToolTip"))
        Me.btnNO.UseVisualStyleBackColor = True
        '
        'btnRu
        '
        resources.ApplyResources(Me.btnRu, "btnRu")
        Me.btnRu.Image = My.Resources.RU
        Me.btnRu.Name = "btnRu"
        Me.ToolTip.SetToolTip(Me.btnRu, resources.GetString("btnRu.ToolTip"))
        Me.btnRu.UseVisualStyleBackColor = True
        '
        'btnCHS
        '
        resources.ApplyResources(Me.btnCHS, "btnCHS")
        Me.btnCHS.Image = My.Resources.CN
        Me.btnCHS.Name = "btnCHS"
        Me.ToolTip.SetToolTip(Me.btnCHS, resources.GetString("btnCHS.ToolTip"))
        Me.btnCHS.UseVisualStyleBackColor = True
        '
        'btnFR
        '
        resources.ApplyResources(Me.btnFR, "btnFR")
        Me.btnFR.Image = My.Resources.FR
        Me.btnFR.Name = "btnFR"
        Me.ToolTip.SetToolTip(Me.btnFR, resources.GetString("btnFR.ToolTip"))
        Me.btnFR.UseVisualStyleBackColor = True
        '
        'btnNL
        '
        resources.ApplyResources(Me.btnNL, "btnNL")
        Me.btnNL.Image = My.Resources.NL
        Me.btnNL.Name = "btnNL"
        Me.ToolTip.SetToolTip(Me.btnNL, resources.GetString("btnNL.ToolTip"))
        Me.btnNL.UseVisualStyleBackColor = True
        '
        'btnIT
        '
        resources.ApplyResources(Me.btnIT, "btnIT")
        Me.btnIT.Image = My.Resources.IT
        Me.btnIT.Name = "btnIT"
        Me.ToolTip.SetToolTip(Me.btnIT, resources.GetString("btnIT.ToolTip"))
        Me.btnIT.UseVisualStyleBackColor = True
        '
        'btnDataPrivacy
        '
        resources.ApplyResources(Me.btnDataPrivacy, "btnDataPrivacy")
        Me.btnDataPrivacy.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnDataPrivacy.Image = My.Resources.Information24
        Me.btnDataPrivacy.Name = "btnDataPrivacy"
        Me.btnDataPrivacy.UseVisualStyleBackColor = True
        '
        'btnCs
        '
        resources.ApplyResources(Me.btnCs, "btnCs")
        Me.btnCs.Image = My.Resources.CZ
        Me.btnCs.Name = "btnCs"
        Me.ToolTip.SetToolTip(Me.btnCs, resources.GetString("btnCs.ToolTip"))
        Me.btnCs.UseVisualStyleBackColor = True
        '
        'btnPl
        '
        resources.ApplyResources(Me.btnPl, "btnPl")
        Me.btnPl.Image = My.Resources.PL
        Me.btnPl.Name = "btnPl"
        Me.ToolTip.SetToolTip(Me.btnPl, resources.GetString("btnPl.ToolTip"))
        Me.btnPl.UseVisualStyleBackColor = True
        '
        'btnGb
        '
        resources.ApplyResources(Me.btnGb, "btnGb")
        Me.btnGb.Image = My.Resources.GB
        Me.btnGb.Name = "btnGb"
        Me.ToolTip.SetToolTip(Me.btnGb, resources.GetString("btnGb.ToolTip"))
        Me.btnGb.UseVisualStyleBackColor = True
        '
        'btnDe
        '
        resources.ApplyResources(Me.btnDe, "btnDe")
        Me.btnDe.BackColor = System.Drawing.SystemColors.Control
        Me.btnDe.Image = My.Resources.DE
        Me.btnDe.Name = "btnDe"
        Me.ToolTip.SetToolTip(Me.btnDe, resources.GetString("btnDe.ToolTip"))
        Me.btnDe.UseVisualStyleBackColor = False
        '
        'btnOk
        '
        resources.ApplyResources(Me.btnOk, "btnOk")
        Me.btnOk.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.btnOk.Name = "btnOk"
        Me.btnOk.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        resources.ApplyResources(Me.btnCancel, "btnCancel")
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'btnApply
        '
        resources.ApplyResources(Me.btnApply, "btnApply")
        Me.btnApply.Name = "btnApply"
        Me.btnApply.UseVisualStyleBackColor = True
        '
        'panelBorderBottomTop
        '
        resources.ApplyResources(Me.panelBorderBottomTop, "panelBorderBottomTop")
        Me.panelBorderBottomTop.BackColor = System.Drawing.SystemColors.ControlDark
        Me.panelBorderBottomTop.Name = "panelBorderBottomTop"
        '
        'GroupBox_UserID
        '
        Me.GroupBox_UserID.BackColor = System.Drawing.SystemColors.Window
        Me.GroupBox_UserID.Controls.Add(Me.btnCopy)
        Me.GroupBox_UserID.Controls.Add(Me.lblVal_UserID)
        Me.GroupBox_UserID.Controls.Add(Me.lblDes_UserID)
        resources.ApplyResources(Me.GroupBox_UserID, "GroupBox_UserID")
        Me.GroupBox_UserID.ForeColor = System.Drawing.SystemColors.ControlText
        Me.GroupBox_UserID.Name = "GroupBox_UserID"
        Me.GroupBox_UserID.TabStop = False
        '
        'btnCopy
        '
        resources.ApplyResources(Me.btnCopy, "btnCopy")
        Me.btnCopy.BackColor = System.Drawing.SystemColors.Control
        Me.btnCopy.Image = My.Resources.copy
        Me.btnCopy.Name = "btnCopy"
        Me.ToolTip.SetToolTip(Me.btnCopy, resources.GetString("btnCopy.ToolTip"))
        Me.btnCopy.UseVisualStyleBackColor = False
        '
        'lblVal_UserID
        '
        resources.ApplyResources(Me.lblVal_UserID, "lblVal_UserID")
        Me.lblVal_UserID.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblVal_UserID.Name = "lblVal_UserID"
        '
        'lblDes_UserID
        '
        resources.ApplyResources(Me.lblDes_UserID, "lblDes_UserID")
        Me.lblDes_UserID.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblDes_UserID.Name = "lblDes_UserID"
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
        resources.ApplyResources(Me.panelBorderLeft, "panelBorderLeft")
        Me.panelBorderLeft.BackColor = System.Drawing.SystemColors.ControlDark
        Me.panelBorderLeft.Name = "panelBorderLeft"
        '
        'txtval_Company
        '
        Me.txtval_Company.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.txtval_Company, "txtval_Company")
        Me.txtval_Company.Name = "txtval_Company"
        '
        'Panel_RequiredData
        '
        Me.Panel_RequiredData.BackColor = System.Drawing.Color.FromArgb(CType(CType(243, Byte), Integer), CType(CType(243, Byte), Integer), CType(CType(243, Byte), Integer))
        Me.Panel_RequiredData.Controls.Add(Me.PanelEmail)
        Me.Panel_RequiredData.Controls.Add(Me.btnInfo_Email)
        Me.Panel_RequiredData.Controls.Add(Me.LabelStarCountry)
        Me.Panel_RequiredData.Controls.Add(Me.lblStar)
        Me.Panel_RequiredData.Controls.Add(Me.cboCountry)
        Me.Panel_RequiredData.Controls.Add(Me.Label11)
        Me.Panel_RequiredData.Controls.Add(Me.Label8)
        resources.ApplyResources(Me.Panel_RequiredData, "Panel_RequiredData")
        Me.Panel_RequiredData.Name = "Panel_RequiredData"
        '
        'PanelEmail
        '
        Me.PanelEmail.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PanelEmail.Controls.Add(Me.txtval_Email)
        resources.ApplyResources(Me.PanelEmail, "PanelEmail")
        Me.PanelEmail.Name = "PanelEmail"
        '
        'txtval_Email
        '
        Me.txtval_Email.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.txtval_Email, "txtval_Email")
        Me.ErrorProviderDSGVO.SetIconPadding(Me.txtval_Email, CType(resources.GetObject("txtval_Email.IconPadding"), Integer))
        Me.txtval_Email.Name = "txtval_Email"
        '
        'btnInfo_Email
        '
        Me.btnInfo_Email.BackColor = System.Drawing.SystemColors.Control
        Me.btnInfo_Email.Image = My.Resources.Information16
        resources.ApplyResources(Me.btnInfo_Email, "btnInfo_Email")
        Me.btnInfo_Email.Name = "btnInfo_Email"
        Me.ToolTip.SetToolTip(Me.btnInfo_Email, resources.GetString("btnInfo_Email.ToolTip"))
        Me.btnInfo_Email.UseVisualStyleBackColor = False
        '
        'LabelStarCountry
        '
        resources.ApplyResources(Me.LabelStarCountry, "LabelStarCountry")
        Me.LabelStarCountry.ForeColor = System.Drawing.SystemColors.Desktop
        Me.LabelStarCountry.Name = "LabelStarCountry"
        '
        'lblStar
        '
        resources.ApplyResources(Me.lblStar, "lblStar")
        Me.lblStar.ForeColor = System.Drawing.SystemColors.Desktop
        Me.lblStar.Name = "lblStar"
        '
        'cboCountry
        '
        resources.ApplyResources(Me.cboCountry, "cboCountry")
        Me.cboCountry.FormattingEnabled = True
        Me.ErrorProviderDSGVO.SetIconPadding(Me.cboCountry, CType(resources.GetObject("cboCountry.IconPadding"), Integer))
        Me.cboCountry.Name = "cboCountry"
        '
        'Label11
        '
        resources.ApplyResources(Me.Label11, "Label11")
        Me.Label11.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label11.Name = "Label11"
        '
        'Label8
        '
        resources.ApplyResources(Me.Label8, "Label8")
        Me.Label8.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label8.Name = "Label8"
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Name = "Label1"
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Name = "Label2"
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.Name = "Label3"
        '
        'Label4
        '
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label4.Name = "Label4"
        '
        'Label5
        '
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label5.Name = "Label5"
        '
        'Label6
        '
        resources.ApplyResources(Me.Label6, "Label6")
        Me.Label6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label6.Name = "Label6"
        '
        'Label9
        '
        resources.ApplyResources(Me.Label9, "Label9")
        Me.Label9.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label9.Name = "Label9"
        '
        'Label10
        '
        resources.ApplyResources(Me.Label10, "Label10")
        Me.Label10.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label10.Name = "Label10"
        '
        'cboSalutaion
        '
        resources.ApplyResources(Me.cboSalutaion, "cboSalutaion")
        Me.cboSalutaion.FormattingEnabled = True
        Me.cboSalutaion.Name = "cboSalutaion"
        '
        'txtval_FirstName
        '
        Me.txtval_FirstName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.txtval_FirstName, "txtval_FirstName")
        Me.txtval_FirstName.Name = "txtval_FirstName"
        '
        'txtval_LastName
        '
        Me.txtval_LastName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.txtval_LastName, "txtval_LastName")
        Me.txtval_LastName.Name = "txtval_LastName"
        '
        'txtval_Street
        '
        Me.txtval_Street.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.txtval_Street, "txtval_Street")
        Me.txtval_Street.Name = "txtval_Street"
        '
        'txtval_Postcode
        '
        Me.txtval_Postcode.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.txtval_Postcode, "txtval_Postcode")
        Me.txtval_Postcode.Name = "txtval_Postcode"
        '
        'txtval_Town
        '
        Me.txtval_Town.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.txtval_Town, "txtval_Town")
        Me.txtval_Town.Name = "txtval_Town"
        '
        'txtval_Phone
        '
        Me.txtval_Phone.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.txtval_Phone, "txtval_Phone")
        Me.txtval_Phone.Name = "txtval_Phone"
        '
        'PanelBorderRight
        '
        resources.ApplyResources(Me.PanelBorderRight, "PanelBorderRight")
        Me.PanelBorderRight.BackColor = System.Drawing.SystemColors.ControlDark
        Me.PanelBorderRight.Name = "PanelBorderRight"
        '
        'ErrorProviderDSGVO
        '
        Me.ErrorProviderDSGVO.BlinkStyle = System.Windows.Forms.ErrorBlinkStyle.AlwaysBlink
        Me.ErrorProviderDSGVO.ContainerControl = Me
        Me.ErrorProviderDSGVO.SetIconAlignment(Me.btnDSGVO, CType(resources.GetObject("btnDSGVO.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        Me.ErrorProviderDSGVO.SetIconPadding(Me.btnDSGVO, CType(resources.GetObject("btnDSGVO.IconPadding"), Integer))
        Me.btnDSGVO.Image = My.Resources.edit_property_32x32
        resources.ApplyResources(Me.btnDSGVO, "btnDSGVO")
        Me.btnDSGVO.Name = "btnDSGVO"
        Me.ToolTip.SetToolTip(Me.btnDSGVO, resources.GetString("btnDSGVO.ToolTip"))
        Me.btnDSGVO.UseVisualStyleBackColor = True
        '
        'ToolTip
        '
        Me.ToolTip.ToolTipIcon = System.Windows.Forms.ToolTipIcon.Info
        '
        'GroupBox_OptionalData
        '
        Me.GroupBox_OptionalData.Controls.Add(Me.Label9)
        Me.GroupBox_OptionalData.Controls.Add(Me.txtval_Company)
        Me.GroupBox_OptionalData.Controls.Add(Me.Label1)
        Me.GroupBox_OptionalData.Controls.Add(Me.txtval_Phone)
        Me.GroupBox_OptionalData.Controls.Add(Me.Label2)
        Me.GroupBox_OptionalData.Controls.Add(Me.Label3)
        Me.GroupBox_OptionalData.Controls.Add(Me.txtval_Town)
        Me.GroupBox_OptionalData.Controls.Add(Me.Label4)
        Me.GroupBox_OptionalData.Controls.Add(Me.txtval_Postcode)
        Me.GroupBox_OptionalData.Controls.Add(Me.Label5)
        Me.GroupBox_OptionalData.Controls.Add(Me.txtval_Street)
        Me.GroupBox_OptionalData.Controls.Add(Me.Label6)
        Me.GroupBox_OptionalData.Controls.Add(Me.txtval_LastName)
        Me.GroupBox_OptionalData.Controls.Add(Me.Label10)
        Me.GroupBox_OptionalData.Controls.Add(Me.txtval_FirstName)
        Me.GroupBox_OptionalData.Controls.Add(Me.cboSalutaion)
        resources.ApplyResources(Me.GroupBox_OptionalData, "GroupBox_OptionalData")
        Me.GroupBox_OptionalData.ForeColor = System.Drawing.SystemColors.ControlText
        Me.GroupBox_OptionalData.Name = "GroupBox_OptionalData"
        Me.GroupBox_OptionalData.TabStop = False
        '
        'PanelBorderBottomBottom
        '
        resources.ApplyResources(Me.PanelBorderBottomBottom, "PanelBorderBottomBottom")
        Me.PanelBorderBottomBottom.BackColor = System.Drawing.SystemColors.ControlDark
        Me.PanelBorderBottomBottom.Name = "PanelBorderBottomBottom"
        '
        'chkAutomatedRegistrationAllowed
        '
        resources.ApplyResources(Me.chkAutomatedRegistrationAllowed, "chkAutomatedRegistrationAllowed")
        Me.chkAutomatedRegistrationAllowed.Checked = True
        Me.chkAutomatedRegistrationAllowed.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkAutomatedRegistrationAllowed.Name = "chkAutomatedRegistrationAllowed"
        Me.chkAutomatedRegistrationAllowed.UseVisualStyleBackColor = True
        '
        'lblAllowingAutoRegistration
        '
        resources.ApplyResources(Me.lblAllowingAutoRegistration, "lblAllowingAutoRegistration")
        Me.lblAllowingAutoRegistration.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAllowingAutoRegistration.Name = "lblAllowingAutoRegistration"
        '
        'Label13
        '
        resources.ApplyResources(Me.Label13, "Label13")
        Me.Label13.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label13.Name = "Label13"
        '
        'lblStar_DSGVO
        '
        resources.ApplyResources(Me.lblStar_DSGVO, "lblStar_DSGVO")
        Me.lblStar_DSGVO.ForeColor = System.Drawing.SystemColors.Desktop
        Me.lblStar_DSGVO.Name = "lblStar_DSGVO"
        '
        'ErrorProviderEmail
        '
        Me.ErrorProviderEmail.BlinkStyle = System.Windows.Forms.ErrorBlinkStyle.AlwaysBlink
        Me.ErrorProviderEmail.ContainerControl = Me
        '
        'frmUserData
        '
        Me.AcceptButton = Me.btnApply
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.BackColor = System.Drawing.SystemColors.Window
        Me.ControlBox = False
        Me.Controls.Add(Me.lblStar_DSGVO)
        Me.Controls.Add(Me.btnDSGVO)
        Me.Controls.Add(Me.Label13)
        Me.Controls.Add(Me.lblAllowingAutoRegistration)
        Me.Controls.Add(Me.chkAutomatedRegistrationAllowed)
        Me.Controls.Add(Me.PanelBorderBottomBottom)
        Me.Controls.Add(Me.panelBorderBottomTop)
        Me.Controls.Add(Me.GroupBox_OptionalData)
        Me.Controls.Add(Me.Panel_RequiredData)
        Me.Controls.Add(Me.PanelBorderRight)
        Me.Controls.Add(Me.panelBorderLeft)
        Me.Controls.Add(Me.lblHeader_1)
        Me.Controls.Add(Me.GroupBox_UserID)
        Me.Controls.Add(Me.panelBottom)
        Me.Controls.Add(Me.panelTop)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "frmUserData"
        Me.panelTop.ResumeLayout(False)
        Me.panelTop.PerformLayout()
        Me.panelBottom.ResumeLayout(False)
        Me.panelBottom.PerformLayout()
        Me.GroupBox_UserID.ResumeLayout(False)
        Me.GroupBox_UserID.PerformLayout()
        Me.Panel_RequiredData.ResumeLayout(False)
        Me.Panel_RequiredData.PerformLayout()
        Me.PanelEmail.ResumeLayout(False)
        Me.PanelEmail.PerformLayout()
        CType(Me.ErrorProviderDSGVO, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox_OptionalData.ResumeLayout(False)
        Me.GroupBox_OptionalData.PerformLayout()
        CType(Me.ErrorProviderEmail, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents panelTop As Panel
    Friend WithEvents lblBeamText As Label
    Friend WithEvents panelBottom As Panel
    Friend WithEvents btnApply As Button
    Friend WithEvents GroupBox_UserID As GroupBox
    Friend WithEvents lblHeader_1 As Label
    Friend WithEvents panelBorderLeft As Panel
    Friend WithEvents panelBorderBottomTop As Panel
    Friend WithEvents btnOk As Button
    Friend WithEvents btnCancel As Button
    Friend WithEvents lblVal_UserID As Label
    Friend WithEvents lblDes_UserID As Label
    Friend WithEvents txtval_Company As TextBox
    Friend WithEvents Panel_RequiredData As Panel
    Friend WithEvents Label11 As Label
    Friend WithEvents Label8 As Label
    Friend WithEvents Label1 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents Label4 As Label
    Friend WithEvents Label5 As Label
    Friend WithEvents Label6 As Label
    Friend WithEvents Label9 As Label
    Friend WithEvents Label10 As Label
    Friend WithEvents cboSalutaion As ComboBox
    Friend WithEvents txtval_FirstName As TextBox
    Friend WithEvents txtval_LastName As TextBox
    Friend WithEvents txtval_Street As TextBox
    Friend WithEvents txtval_Postcode As TextBox
    Friend WithEvents txtval_Town As TextBox
    Friend WithEvents txtval_Phone As TextBox
    Friend WithEvents btnCopy As Button
    Friend WithEvents cboCountry As ComboBox
    Friend WithEvents txtval_Email As TextBox
    Friend WithEvents PanelBorderRight As Panel
    Friend WithEvents LabelStarCountry As Label
    Friend WithEvents lblStar As Label
    Friend WithEvents ErrorProviderDSGVO As ErrorProvider
    Friend WithEvents ToolTip As ToolTip
    Friend WithEvents btnDataPrivacy As Button
    Friend WithEvents btnInfo_Email As Button
    Friend WithEvents GroupBox_OptionalData As GroupBox
    Friend WithEvents PanelBorderBottomBottom As Panel
    Friend WithEvents chkAutomatedRegistrationAllowed As CheckBox
    Friend WithEvents lblAllowingAutoRegistration As Label
    Friend WithEvents Label13 As Label
    Friend WithEvents btnDe As Button
    Friend WithEvents btnGb As Button
    Friend WithEvents btnPl As Button
    Friend WithEvents btnCs As Button
    Friend WithEvents btnIT As Button
    Friend WithEvents btnNL As Button
    Friend WithEvents btnFR As Button
    Friend WithEvents btnCHS As Button
    Friend WithEvents btnRu As Button
    Friend WithEvents btnNO As Button
    Friend WithEvents btnEs As Button
    Friend WithEvents btnUs As Button
    Friend WithEvents LabelDeviceDPI As Label
    Friend WithEvents btnDSGVO As Button
    Friend WithEvents lblStar_DSGVO As Label
    Friend WithEvents PanelEmail As Panel
    Friend WithEvents ErrorProviderEmail As ErrorProvider
End Class
