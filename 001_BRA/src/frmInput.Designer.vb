Imports SellaVia.Language
Imports BRA._HelpFunctions
Partial Class frmInput
    Inherits System.Windows.Forms.Form

    Friend WithEvents btnBack_Load As System.Windows.Forms.Button
    Friend WithEvents btnContinue_Load As System.Windows.Forms.Button
    Friend WithEvents GBoxLoad As System.Windows.Forms.GroupBox
    Friend WithEvents GBoxWind As System.Windows.Forms.GroupBox
    Friend WithEvents GBoxGeo As System.Windows.Forms.GroupBox
    Friend WithEvents PanelWind_DIN As System.Windows.Forms.Panel
    Friend WithEvents lblWindDIN_Area As System.Windows.Forms.Label
    Friend WithEvents lblWindDIN_h As System.Windows.Forms.Label
    Friend WithEvents cbWindDIN_Area As System.Windows.Forms.ComboBox
    Friend WithEvents cbWindDIN_h As System.Windows.Forms.ComboBox
    Friend WithEvents PanelWind_SIA As System.Windows.Forms.Panel
    Friend WithEvents lblBasis As System.Windows.Forms.Label
    Friend WithEvents lblWindSIA_cpS As System.Windows.Forms.Label
    Friend WithEvents lblWindSIA_cpP As System.Windows.Forms.Label
    Friend WithEvents lblWindSIA_h As System.Windows.Forms.Label
    Friend WithEvents lblWindSIA_Category As System.Windows.Forms.Label
    Friend WithEvents lblWindSIA_qp0 As System.Windows.Forms.Label
    Friend WithEvents cbWindSIA_Cat As System.Windows.Forms.ComboBox
    Friend WithEvents neWindSIA_qp0 As SellaVia.Windows.NumEdit
    Friend WithEvents neWindSIA_cpS As SellaVia.Windows.NumEdit
    Friend WithEvents neWindSIA_cpP As SellaVia.Windows.NumEdit
    Friend WithEvents GBoxBRA As System.Windows.Forms.GroupBox
    Friend WithEvents cbBRA As System.Windows.Forms.ComboBox
    Friend WithEvents lblBRA As System.Windows.Forms.Label
    Friend WithEvents lblType As System.Windows.Forms.Label
    Friend WithEvents cbType As System.Windows.Forms.ComboBox
    Friend WithEvents cbCastIntoConcrete As System.Windows.Forms.CheckBox
    Friend WithEvents GBoxLCombi As System.Windows.Forms.GroupBox
    Friend WithEvents neWindSIA_z As SellaVia.Windows.NumEdit
    Friend WithEvents cbLengthType As System.Windows.Forms.ComboBox
    Friend WithEvents lblLengthType As System.Windows.Forms.Label
    Friend WithEvents lbl_BRALength As System.Windows.Forms.Label
    Friend WithEvents nSpecialLength As SellaVia.Windows.NumEdit
    Friend WithEvents cbImplementation As System.Windows.Forms.ComboBox
    Friend WithEvents lblImplementation As System.Windows.Forms.Label
    Friend WithEvents lblHLoadAndWind As System.Windows.Forms.Label
    Friend WithEvents cbHLoadAndWind As System.Windows.Forms.ComboBox
    Friend WithEvents lblWindSuction As System.Windows.Forms.Label
    Friend WithEvents lblWindPressure As System.Windows.Forms.Label
    Friend WithEvents cbWindInput As System.Windows.Forms.ComboBox
    Friend WithEvents lblWindInput As System.Windows.Forms.Label
    Friend WithEvents PanelWind_Direct As System.Windows.Forms.Panel
    Friend WithEvents neWs As SellaVia.Windows.NumEdit
    Friend WithEvents neWd As SellaVia.Windows.NumEdit
    Friend WithEvents neLSpan As SellaVia.Windows.NumEdit
    Friend WithEvents lblLSpan As System.Windows.Forms.Label
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents ContextMenuLoadPosition As System.Windows.Forms.ContextMenu
    Friend WithEvents mnuHorizontal As System.Windows.Forms.MenuItem
    Friend WithEvents mnuVertikal As System.Windows.Forms.MenuItem
    Friend WithEvents lblConcretecover As System.Windows.Forms.Label
    Friend WithEvents lblReinforcementBar As System.Windows.Forms.Label
    Friend WithEvents cbBlume As System.Windows.Forms.ComboBox
    Friend WithEvents lblBlume As System.Windows.Forms.Label
    Friend WithEvents cbHolm As System.Windows.Forms.ComboBox
    Friend WithEvents lblHolm As System.Windows.Forms.Label
    Friend WithEvents lblLineLoadsPre As System.Windows.Forms.Label
    Friend WithEvents DataGridLineLoads As System.Windows.Forms.DataGridView
    Friend WithEvents neCnom As SellaVia.Windows.NumEdit
    Friend WithEvents Line3D4 As SellaVia.Windows.Line3D
    Friend WithEvents cbReinforcement As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents GBoxTemperature As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' Creates the controls of all frmInput pieces. Tab 1 holds position, norm and geometry (PanelGeo
    ''' keeps each neGeo_n before its lblGeo_n, from 20 down to 1, as SetGeoInputVisible counts), tab 2
    ''' the reinforcement and the BRA options, tab 3 the loads, the wind panels DIN/SIA/direct, the
    ''' combination and the temperature. Events are bound by the Handles clauses.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.SuspendLayout()
        Me.HelpProvider1 = New System.Windows.Forms.HelpProvider
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.ImageList_Norm = New System.Windows.Forms.ImageList(Me.components)
        Me.ImgMnuList = New System.Windows.Forms.ImageList(Me.components)
        Me.mnuHorizontal = New System.Windows.Forms.MenuItem("Horizontal")
        Me.mnuVertikal = New System.Windows.Forms.MenuItem("Vertikal")
        Me.ContextMenuLoadPosition = New System.Windows.Forms.ContextMenu(New System.Windows.Forms.MenuItem() {Me.mnuHorizontal, Me.mnuVertikal})
        Me.Name = "frmInput"
        Me.Text = "frmInput"
        Me.ClientSize = New System.Drawing.Size(370, 740)

        Me.TabControl1 = Place(Of TabControl)(Me, "TabControl1", 0, 0, 370, 700)
        Me.TabControl1.Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right
        Me.Btn_Cal = Place(Of Button)(Me, "Btn_Cal", 8, 706, 354, 28)
        Me.Btn_Cal.Anchor = AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right
        Me.TabPage1 = Place(Of TabPage)(Me.TabControl1, "TabPage1", 0, 0, 362, 674)
        Me.TabPage2 = Place(Of TabPage)(Me.TabControl1, "TabPage2", 0, 0, 362, 674)
        Me.TabPage3 = Place(Of TabPage)(Me.TabControl1, "TabPage3", 0, 0, 362, 674)
        Me.TabPage1.AutoScroll = True
        Me.TabPage3.AutoScroll = True

        ' --- Tab 1: position, norm, geometry
        Me.lblPosition = Place(Of Label)(Me.TabPage1, "lblPosition", 8, 10, 110)
        Me.TextPosition = Place(Of SellaVia.Windows.NumEdit)(Me.TabPage1, "TextPosition", 120, 8, 80)
        Me.lblAxis = Place(Of Label)(Me.TabPage1, "lblAxis", 8, 34, 110)
        Me.TextPosBem = Place(Of SellaVia.Windows.NumEdit)(Me.TabPage1, "TextPosBem", 120, 32, 220)
        Me.lblCount = Place(Of Label)(Me.TabPage1, "lblCount", 8, 58, 110)
        Me.Anz_NumEdit = Place(Of SellaVia.Windows.NumEdit)(Me.TabPage1, "Anz_NumEdit", 120, 56, 50)
        Me.lblUnit = Place(Of Label)(Me.TabPage1, "lblUnit", 175, 58, 170)
        Me.btnPosInsert = Place(Of Button)(Me.TabPage1, "btnPosInsert", 230, 6, 110, 24)
        Me.Line3D1 = Place(Of SellaVia.Windows.Line3D)(Me.TabPage1, "Line3D1", 8, 84, 340, 4)
        Me.Norm_ImageCombo = Place(Of ImageCombo)(Me.TabPage1, "Norm_ImageCombo", 8, 92, 240)
        Me.Norm_ImageCombo.ImageList = Me.ImageList_Norm
        Me.GBoxGeo = Place(Of GroupBox)(Me.TabPage1, "GBoxGeo", 4, 120, 350, 640)
        Me.lblL = Place(Of Label)(Me.GBoxGeo, "lblL", 8, 20, 170)
        Me.neL = Place(Of SellaVia.Windows.NumEdit)(Me.GBoxGeo, "neL", 180, 18, 80)
        Me.lblLl = Place(Of Label)(Me.GBoxGeo, "lblLl", 8, 44, 170)
        Me.neLleft = Place(Of SellaVia.Windows.NumEdit)(Me.GBoxGeo, "neLleft", 180, 42, 80)
        Me.lblLr = Place(Of Label)(Me.GBoxGeo, "lblLr", 8, 68, 170)
        Me.neLright = Place(Of SellaVia.Windows.NumEdit)(Me.GBoxGeo, "neLright", 180, 66, 80)
        Me.lblLSpan = Place(Of Label)(Me.GBoxGeo, "lblLSpan", 8, 92, 170)
        Me.neLSpan = Place(Of SellaVia.Windows.NumEdit)(Me.GBoxGeo, "neLSpan", 180, 90, 80)
        Me.lbl_DistancePressuresupport = Place(Of Label)(Me.GBoxGeo, "lbl_DistancePressuresupport", 8, 116, 170)
        Me.neDistancePressuresupport = Place(Of SellaVia.Windows.NumEdit)(Me.GBoxGeo, "neDistancePressuresupport", 180, 114, 80)
        Me.Line3D2 = Place(Of SellaVia.Windows.Line3D)(Me.GBoxGeo, "Line3D2", 8, 140, 330, 4)
        Me.PanelGeo = Place(Of Panel)(Me.GBoxGeo, "PanelGeo", 8, 146, 330, 484)
        Me.neGeo_20 = Place(Of SellaVia.Windows.NumEdit)(Me.PanelGeo, "neGeo_20", 172, 458, 80)
        Me.lblGeo_20 = Place(Of Label)(Me.PanelGeo, "lblGeo_20", 0, 460, 170)
        Me.neGeo_19 = Place(Of SellaVia.Windows.NumEdit)(Me.PanelGeo, "neGeo_19", 172, 434, 80)
        Me.lblGeo_19 = Place(Of Label)(Me.PanelGeo, "lblGeo_19", 0, 436, 170)
        Me.neGeo_18 = Place(Of SellaVia.Windows.NumEdit)(Me.PanelGeo, "neGeo_18", 172, 410, 80)
        Me.lblGeo_18 = Place(Of Label)(Me.PanelGeo, "lblGeo_18", 0, 412, 170)
        Me.neGeo_17 = Place(Of SellaVia.Windows.NumEdit)(Me.PanelGeo, "neGeo_17", 172, 386, 80)
        Me.lblGeo_17 = Place(Of Label)(Me.PanelGeo, "lblGeo_17", 0, 388, 170)
        Me.neGeo_16 = Place(Of SellaVia.Windows.NumEdit)(Me.PanelGeo, "neGeo_16", 172, 362, 80)
        Me.lblGeo_16 = Place(Of Label)(Me.PanelGeo, "lblGeo_16", 0, 364, 170)
        Me.neGeo_15 = Place(Of SellaVia.Windows.NumEdit)(Me.PanelGeo, "neGeo_15", 172, 338, 80)
        Me.lblGeo_15 = Place(Of Label)(Me.PanelGeo, "lblGeo_15", 0, 340, 170)
        Me.neGeo_14 = Place(Of SellaVia.Windows.NumEdit)(Me.PanelGeo, "neGeo_14", 172, 314, 80)
        Me.lblGeo_14 = Place(Of Label)(Me.PanelGeo, "lblGeo_14", 0, 316, 170)
        Me.neGeo_13 = Place(Of SellaVia.Windows.NumEdit)(Me.PanelGeo, "neGeo_13", 172, 290, 80)
        Me.lblGeo_13 = Place(Of Label)(Me.PanelGeo, "lblGeo_13", 0, 292, 170)
        Me.neGeo_12 = Place(Of SellaVia.Windows.NumEdit)(Me.PanelGeo, "neGeo_12", 172, 266, 80)
        Me.lblGeo_12 = Place(Of Label)(Me.PanelGeo, "lblGeo_12", 0, 268, 170)
        Me.neGeo_11 = Place(Of SellaVia.Windows.NumEdit)(Me.PanelGeo, "neGeo_11", 172, 242, 80)
        Me.lblGeo_11 = Place(Of Label)(Me.PanelGeo, "lblGeo_11", 0, 244, 170)
        Me.neGeo_10 = Place(Of SellaVia.Windows.NumEdit)(Me.PanelGeo, "neGeo_10", 172, 218, 80)
        Me.lblGeo_10 = Place(Of Label)(Me.PanelGeo, "lblGeo_10", 0, 220, 170)
        Me.neGeo_9 = Place(Of SellaVia.Windows.NumEdit)(Me.PanelGeo, "neGeo_9", 172, 194, 80)
        Me.lblGeo_9 = Place(Of Label)(Me.PanelGeo, "lblGeo_9", 0, 196, 170)
        Me.neGeo_8 = Place(Of SellaVia.Windows.NumEdit)(Me.PanelGeo, "neGeo_8", 172, 170, 80)
        Me.lblGeo_8 = Place(Of Label)(Me.PanelGeo, "lblGeo_8", 0, 172, 170)
        Me.neGeo_7 = Place(Of SellaVia.Windows.NumEdit)(Me.PanelGeo, "neGeo_7", 172, 146, 80)
        Me.lblGeo_7 = Place(Of Label)(Me.PanelGeo, "lblGeo_7", 0, 148, 170)
        Me.neGeo_6 = Place(Of SellaVia.Windows.NumEdit)(Me.PanelGeo, "neGeo_6", 172, 122, 80)
        Me.lblGeo_6 = Place(Of Label)(Me.PanelGeo, "lblGeo_6", 0, 124, 170)
        Me.neGeo_5 = Place(Of SellaVia.Windows.NumEdit)(Me.PanelGeo, "neGeo_5", 172, 98, 80)
        Me.lblGeo_5 = Place(Of Label)(Me.PanelGeo, "lblGeo_5", 0, 100, 170)
        Me.neGeo_4 = Place(Of SellaVia.Windows.NumEdit)(Me.PanelGeo, "neGeo_4", 172, 74, 80)
        Me.lblGeo_4 = Place(Of Label)(Me.PanelGeo, "lblGeo_4", 0, 76, 170)
        Me.neGeo_3 = Place(Of SellaVia.Windows.NumEdit)(Me.PanelGeo, "neGeo_3", 172, 50, 80)
        Me.lblGeo_3 = Place(Of Label)(Me.PanelGeo, "lblGeo_3", 0, 52, 170)
        Me.neGeo_2 = Place(Of SellaVia.Windows.NumEdit)(Me.PanelGeo, "neGeo_2", 172, 26, 80)
        Me.lblGeo_2 = Place(Of Label)(Me.PanelGeo, "lblGeo_2", 0, 28, 170)
        Me.neGeo_1 = Place(Of SellaVia.Windows.NumEdit)(Me.PanelGeo, "neGeo_1", 172, 2, 80)
        Me.lblGeo_1 = Place(Of Label)(Me.PanelGeo, "lblGeo_1", 0, 4, 170)
        Me.btnContinue_BT = Place(Of Button)(Me.TabPage1, "btnContinue_BT", 254, 770, 90, 24)
        Me.btnContinue_BT.Tag = "continue"

        ' --- Tab 2: reinforcement, BRA type and options
        Me.Line3D3 = Place(Of SellaVia.Windows.Line3D)(Me.TabPage2, "Line3D3", 8, 6, 340, 4)
        Me.lblReinforcementBar = Place(Of Label)(Me.TabPage2, "lblReinforcementBar", 8, 18, 150)
        Me.cbReinforcement = Place(Of ComboBox)(Me.TabPage2, "cbReinforcement", 164, 16, 180)
        Me.lblConcretecover = Place(Of Label)(Me.TabPage2, "lblConcretecover", 8, 44, 170)
        Me.neCnom = Place(Of SellaVia.Windows.NumEdit)(Me.TabPage2, "neCnom", 184, 42, 80)
        Me.Label2 = Place(Of Label)(Me.TabPage2, "Label2", 269, 44, 50)
        Me.Line3D4 = Place(Of SellaVia.Windows.Line3D)(Me.TabPage2, "Line3D4", 8, 70, 340, 4)
        Me.GBoxBRA = Place(Of GroupBox)(Me.TabPage2, "GBoxBRA", 4, 80, 350, 210)
        Me.lblBRA = Place(Of Label)(Me.GBoxBRA, "lblBRA", 8, 22, 150)
        Me.cbBRA = Place(Of ComboBox)(Me.GBoxBRA, "cbBRA", 160, 20, 180)
        Me.lblType = Place(Of Label)(Me.GBoxBRA, "lblType", 8, 48, 150)
        Me.cbType = Place(Of ComboBox)(Me.GBoxBRA, "cbType", 160, 46, 180)
        Me.lblImplementation = Place(Of Label)(Me.GBoxBRA, "lblImplementation", 8, 74, 150)
        Me.cbImplementation = Place(Of ComboBox)(Me.GBoxBRA, "cbImplementation", 160, 72, 180)
        Me.lblLengthType = Place(Of Label)(Me.GBoxBRA, "lblLengthType", 8, 100, 150)
        Me.cbLengthType = Place(Of ComboBox)(Me.GBoxBRA, "cbLengthType", 160, 98, 180)
        Me.lbl_BRALength = Place(Of Label)(Me.GBoxBRA, "lbl_BRALength", 8, 126, 150)
        Me.lbl_BRALength.Visible = False
        Me.nSpecialLength = Place(Of SellaVia.Windows.NumEdit)(Me.GBoxBRA, "nSpecialLength", 160, 124, 80)
        Me.cbCastIntoConcrete = Place(Of CheckBox)(Me.GBoxBRA, "cbCastIntoConcrete", 8, 152, 330)
        Me.cbDoubleAnchors = Place(Of CheckBox)(Me.GBoxBRA, "cbDoubleAnchors", 8, 178, 330)
        Me.cbDoubleAnchors.Visible = False
        Me.btnBack_Bew = Place(Of Button)(Me.TabPage2, "btnBack_Bew", 8, 300, 90, 24)
        Me.btnContinue_Load = Place(Of Button)(Me.TabPage2, "btnContinue_Load", 254, 300, 90, 24)
        Me.btnContinue_Load.Tag = "continue"

        ' --- Tab 3: loads, wind, combination, temperature
        Me.GBoxLoad = Place(Of GroupBox)(Me.TabPage3, "GBoxLoad", 4, 4, 350, 262)
        Me.lblHolm = Place(Of Label)(Me.GBoxLoad, "lblHolm", 8, 22, 150)
        Me.cbHolm = Place(Of ComboBox)(Me.GBoxLoad, "cbHolm", 160, 20, 180)
        Me.lblBlume = Place(Of Label)(Me.GBoxLoad, "lblBlume", 8, 48, 150)
        Me.cbBlume = Place(Of ComboBox)(Me.GBoxLoad, "cbBlume", 160, 46, 180)
        Me.lblConcreteDensity = Place(Of Label)(Me.GBoxLoad, "lblConcreteDensity", 8, 74, 250)
        Me.neConcreteDensity = Place(Of SellaVia.Windows.NumEdit)(Me.GBoxLoad, "neConcreteDensity", 260, 72, 80)
        Me.lblLineLoadsPre = Place(Of Label)(Me.GBoxLoad, "lblLineLoadsPre", 8, 100, 330)
        Me.DataGridLineLoads = Place(Of DataGridView)(Me.GBoxLoad, "DataGridLineLoads", 8, 120, 334, 134)
        Me.DataGridLineLoads.RowHeadersVisible = False
        Me.DataGridLineLoads.AllowUserToAddRows = False
        Me.DataGridLineLoads.AllowUserToDeleteRows = False
        Me.GBoxWind = Place(Of GroupBox)(Me.TabPage3, "GBoxWind", 4, 272, 350, 234)
        Me.lblWindInput = Place(Of Label)(Me.GBoxWind, "lblWindInput", 8, 22, 150)
        Me.cbWindInput = Place(Of ComboBox)(Me.GBoxWind, "cbWindInput", 160, 20, 180)
        Me.btnWindCalc = Place(Of Button)(Me.GBoxWind, "btnWindCalc", 160, 46, 180, 24)
        Me.PanelWind_DIN = Place(Of Panel)(Me.GBoxWind, "PanelWind_DIN", 8, 76, 334, 56)
        Me.lblWindDIN_Area = Place(Of Label)(Me.PanelWind_DIN, "lblWindDIN_Area", 0, 4, 150)
        Me.cbWindDIN_Area = Place(Of ComboBox)(Me.PanelWind_DIN, "cbWindDIN_Area", 152, 2, 180)
        Me.lblWindDIN_h = Place(Of Label)(Me.PanelWind_DIN, "lblWindDIN_h", 0, 30, 150)
        Me.cbWindDIN_h = Place(Of ComboBox)(Me.PanelWind_DIN, "cbWindDIN_h", 152, 28, 180)
        Me.PanelWind_SIA = Place(Of Panel)(Me.GBoxWind, "PanelWind_SIA", 8, 76, 334, 148)
        Me.PanelWind_SIA.Visible = False
        Me.lblBasis = Place(Of Label)(Me.PanelWind_SIA, "lblBasis", 0, 2, 330)
        Me.lblWindSIA_qp0 = Place(Of Label)(Me.PanelWind_SIA, "lblWindSIA_qp0", 0, 26, 250)
        Me.neWindSIA_qp0 = Place(Of SellaVia.Windows.NumEdit)(Me.PanelWind_SIA, "neWindSIA_qp0", 252, 24, 80)
        Me.lblWindSIA_Category = Place(Of Label)(Me.PanelWind_SIA, "lblWindSIA_Category", 0, 50, 150)
        Me.cbWindSIA_Cat = Place(Of ComboBox)(Me.PanelWind_SIA, "cbWindSIA_Cat", 152, 48, 180)
        Me.lblWindSIA_h = Place(Of Label)(Me.PanelWind_SIA, "lblWindSIA_h", 0, 74, 250)
        Me.neWindSIA_z = Place(Of SellaVia.Windows.NumEdit)(Me.PanelWind_SIA, "neWindSIA_z", 252, 72, 80)
        Me.lblWindSIA_cpP = Place(Of Label)(Me.PanelWind_SIA, "lblWindSIA_cpP", 0, 98, 250)
        Me.neWindSIA_cpP = Place(Of SellaVia.Windows.NumEdit)(Me.PanelWind_SIA, "neWindSIA_cpP", 252, 96, 80)
        Me.lblWindSIA_cpS = Place(Of Label)(Me.PanelWind_SIA, "lblWindSIA_cpS", 0, 122, 250)
        Me.neWindSIA_cpS = Place(Of SellaVia.Windows.NumEdit)(Me.PanelWind_SIA, "neWindSIA_cpS", 252, 120, 80)
        Me.PanelWind_Direct = Place(Of Panel)(Me.GBoxWind, "PanelWind_Direct", 8, 76, 334, 56)
        Me.PanelWind_Direct.Visible = False
        Me.lblWindPressure = Place(Of Label)(Me.PanelWind_Direct, "lblWindPressure", 0, 4, 250)
        Me.neWd = Place(Of SellaVia.Windows.NumEdit)(Me.PanelWind_Direct, "neWd", 252, 2, 80)
        Me.lblWindSuction = Place(Of Label)(Me.PanelWind_Direct, "lblWindSuction", 0, 30, 250)
        Me.neWs = Place(Of SellaVia.Windows.NumEdit)(Me.PanelWind_Direct, "neWs", 252, 28, 80)
        Me.GBoxLCombi = Place(Of GroupBox)(Me.TabPage3, "GBoxLCombi", 4, 512, 350, 52)
        Me.lblHLoadAndWind = Place(Of Label)(Me.GBoxLCombi, "lblHLoadAndWind", 8, 22, 150)
        Me.cbHLoadAndWind = Place(Of ComboBox)(Me.GBoxLCombi, "cbHLoadAndWind", 160, 20, 180)
        Me.GBoxTemperature = Place(Of GroupBox)(Me.TabPage3, "GBoxTemperature", 4, 570, 350, 52)
        Me.lblDeltaTemp = Place(Of Label)(Me.GBoxTemperature, "lblDeltaTemp", 8, 22, 150)
        Me.neDeltaT = Place(Of SellaVia.Windows.NumEdit)(Me.GBoxTemperature, "neDeltaT", 160, 20, 80)
        Me.Label1 = Place(Of Label)(Me.GBoxTemperature, "Label1", 245, 22, 50)
        Me.btnBack_Load = Place(Of Button)(Me.TabPage3, "btnBack_Load", 8, 640, 90, 24)

        ' Texts the language file does not set, and the starting values of the inputs.
        Me.lblL.Text = "l [cm] ="
        Me.lblLl.Text = "l left [cm] ="
        Me.lblLr.Text = "l right [cm] ="
        Me.lblLSpan.Text = "l span [cm] ="
        Me.lbl_DistancePressuresupport.Text = "bD [cm] ="
        Me.lblDeltaTemp.Text = "ΔT ="
        Me.Label1.Text = "[K]"
        Me.Label2.Text = "[mm]"
        Me.TextPosition.Text = "1"
        Me.Anz_NumEdit.Value = 1
        Me.neL.Value = 500
        Me.neLleft.Value = 50
        Me.neLright.Value = 50
        Me.neLSpan.Value = 0
        Me.neDistancePressuresupport.Value = 5
        Me.neCnom.Value = 25
        Me.neConcreteDensity.Value = 25
        Me.neDeltaT.Value = 15
        Me.neWd.Value = 0.8
        Me.neWs.Value = 0.6
        Me.nSpecialLength.Value = 0
        Me.ResumeLayout(False)
    End Sub

    ''' <summary>
    ''' Creates a control of type T named name at (x, y), w wide and h high, inside parent. Combo
    ''' boxes are pick lists.
    ''' </summary>
    Private Function Place(Of T As {Control, New})(parent As Control, name As String, x As Integer, y As Integer, w As Integer, Optional h As Integer = 21) As T
        Dim c As New T
        c.Name = name
        If Not TypeOf c Is TextBoxBase Then c.Text = name
        c.SetBounds(x, y, w, h)
        If TypeOf c Is ComboBox Then DirectCast(CObj(c), ComboBox).DropDownStyle = ComboBoxStyle.DropDownList
        parent.Controls.Add(c)
        Return c
    End Function
End Class
