' Applies the current language to the input form's controls, resets inputs to default values,
' wires the numeric editors' change handler, loads the geometry label data set from an embedded
' XML resource, and runs the calculation. A Changed event from the shared language object triggers
' SetLanguage, which loads the string table for this form's name, translates the controls and
' refills the combo lists for the selected norm. Display must run before anything that uses
' _Calculation or _Graphic, because it is the only code here that assigns them. The Norm and
' GeoCase setters and Calculation share _DataElement, _BRA and _Calculation, and both setters
' discard existing calculation results.
Imports SellaVia
Imports WindDIN_EN_1991_1_4_NA
Imports SellaVia.WPF
Imports ViewGraphic
Imports System.Math
Imports SellaVia.Windows
Imports SellaVia.Calculation.Basis
Imports SellaVia.Data

Partial Public Class frmInput
    Inherits System.Windows.Forms.Form
    Implements IViewClickHandle, IDataSelectedElementHandling

#Region "Declarations"

    ''' <summary>
    ''' Shared singleton language object; WithEvents lets its Changed event reach _Language_Changed.
    ''' </summary>
    Private WithEvents _Language As SellaVia.Language = SellaVia.Language.Obj
    ''' <summary>
    ''' Assigned only in Display, so it can still be Nothing when the Norm or GeoCase setters run;
    ''' that is why they test it first.
    ''' </summary>
    Private WithEvents _Calculation As CalBRA
    Private WithEvents _ViewClickEdit As ViewGraphic.IViewClickEdit
    ''' <summary>
    ''' Same BRAData singleton that SetDefaultValues writes through BRAData.Obj, so both paths
    ''' change the same state.
    ''' </summary>
    Private WithEvents _BRA As BRAData = BRAData.Obj
    Private WithEvents _BRAPlus As BRAPlus = BRAPlus.Obj
    REM ===============================================
    REM Dimensions
    REM ===============================================

    Public Property ViewClickEdit() As ViewGraphic.IViewClickEdit
        Set(ByVal value As ViewGraphic.IViewClickEdit)
            _ViewClickEdit = value
        End Set
        Get
            Return _ViewClickEdit
        End Get
    End Property

    Public Property frmSkizze As frmSkizze
        Get
            Return _frmSkizze
        End Get
        Set(ByVal Value As frmSkizze)
            _frmSkizze = Value
        End Set
    End Property

    Public Property frmResult As frmResult
        Get
            Return _frmResult
        End Get
        Set(ByVal value As frmResult)
            _frmResult = value
        End Set
    End Property

#Region "Norm / GeoCase"
    ''' <summary>
    ''' The new norm is written to both _DataElement and _BRA before NormChanged is raised, so
    ''' handlers already see it in both places. Results are then cleared so output from the old norm
    ''' is not kept.
    ''' </summary>
    Public Property Norm As Data_Element.eNorm

        Get
            Return _DataElement.Norm
        End Get

        Set(ByVal value As Data_Element.eNorm)
            _DataElement.Norm = value
            _BRA.Norm = value
            RaiseEvent NormChanged(Me, EventArgs.Empty)
            If _Calculation IsNot Nothing Then
                _Calculation.Clear()
            End If
        End Set
    End Property

    ''' <summary>
    ''' Unlike Norm, the calculation is cleared before the new value is stored and before
    ''' GeoCaseChanged is raised.
    ''' </summary>
    Public Property GeoCase As Integer

        Get
            Return _DataElement.GeoCase
        End Get

        Set(ByVal value As Integer)
            If _Calculation IsNot Nothing Then
                _Calculation.Clear()
            End If

            _DataElement.GeoCase = value
            RaiseEvent GeoCaseChanged(Me, EventArgs.Empty)
        End Set
    End Property

    ''' <summary>
    ''' Returns the form's own _DataElement object, so a caller that changes it changes the form's
    ''' input data directly.
    ''' </summary>
    Public ReadOnly Property LocalData As Data_Element
        Get
            Return _DataElement
        End Get
    End Property

#End Region
#End Region

#Region "Language"

    Private Sub _Language_Changed(Sender As Object, e As System.EventArgs) Handles _Language.Changed
        SetLanguage()
    End Sub

    ''' <summary>
    ''' Walks the control tree depth first. Buttons, group boxes, radio buttons and tab pages get
    ''' their Text from the string whose key equals the control's Name. Recursion runs for every
    ''' child, including unmatched types such as panels, so matched controls nested inside them are
    ''' reached too. Labels are set one by one in SetLanguage.
    ''' </summary>
    Private Sub SetLanguageControls(MainCon As Control)
        For Each oCon As Control In MainCon.Controls
            If TypeOf oCon Is Button Then
                CType(oCon, Button).Text = _Language.GetString(CType(oCon, Button).Name)
            ElseIf TypeOf oCon Is GroupBox Then
                CType(oCon, GroupBox).Text = _Language.GetString(CType(oCon, GroupBox).Name)
            ElseIf TypeOf oCon Is RadioButton Then
                CType(oCon, RadioButton).Text = _Language.GetString(CType(oCon, RadioButton).Name)
            ElseIf TypeOf oCon Is TabPage Then
                CType(oCon, TabPage).Text = _Language.GetString(CType(oCon, TabPage).Name)
            End If
            SetLanguageControls(oCon)
        Next
    End Sub

    ''' <summary>
    ''' Load(Me.Name) selects this form's string table and must come before any GetString call;
    ''' Clear at the end releases it. Refilling each combo resets its selection, so only cbWindInput
    ''' and cbHLoadAndWind keep the user's choice across a language change.
    ''' </summary>
    Private Sub SetLanguage()
        With _Language
            HelpProvider1.HelpNamespace = _Language.HelpFile
            .Load(Me.Name)
            Me.Text = .GetString("Caption")

            SetLanguageControls(Me) ' Language of all controls
            lblPosition.Text = .GetString("lblPosition") & " ="
            lblAxis.Text = .GetString("lblAxis") & " ="
            lblCount.Text = .GetString("lblCount") & " ="
            lblUnit.Text = .GetString("lblUnit")

            lblBasis.Text = .GetString("lblBasis")
            lblLineLoadsPre.Text = .GetString("lblLineLoads")
            cbReinforcement.Items.Clear()

            cbReinforcement.Items.Add(.GetString("cbReinforcement_1"))
            cbReinforcement.Items.Add(.GetString("cbReinforcement_2"))
            cbReinforcement.SelectedIndex = 0

            lblReinforcementBar.Text = .GetString("lblReinforcementBar")
            lblConcretecover.Text = .GetString("lblConcretecover")
            lblConcreteDensity.Text = String.Format("{0}  [kN/m³]", .GetString("lblConcreteDensity"))

            cbHolm.Items.Clear()
            Dim Index As Integer

            ' The Holm item list depends on the norm. DIN and any unlisted norm get four items
            ' under the DE label. ÖNORM gets items 5 to 8. NF gets five items, with item 9 placed
            ' before item 8.
            Select Case _DataElement.Norm
                Case Data_Element.eNorm.DIN
                    lblHolm.Text = .GetString("lblHolmDE")
                    cbHolm.Items.Add(.GetString("cbHolmLast_1"))
                    cbHolm.Items.Add(.GetString("cbHolmLast_2"))
                    cbHolm.Items.Add(.GetString("cbHolmLast_3"))
                    cbHolm.Items.Add(.GetString("cbHolmLast_4"))
                Case Data_Element.eNorm.ÖNORM
                    lblHolm.Text = .GetString("lblHolm")
                    cbHolm.Items.Add(.GetString("cbHolmLast_5"))
                    cbHolm.Items.Add(.GetString("cbHolmLast_6"))
                    cbHolm.Items.Add(.GetString("cbHolmLast_7"))
                    cbHolm.Items.Add(.GetString("cbHolmLast_8"))
                Case Data_Element.eNorm.NF
                    lblHolm.Text = .GetString("lblHolm")
                    cbHolm.Items.Add(.GetString("cbHolmLast_5"))
                    cbHolm.Items.Add(.GetString("cbHolmLast_6"))
                    cbHolm.Items.Add(.GetString("cbHolmLast_7"))
                    cbHolm.Items.Add(.GetString("cbHolmLast_9"))
                    cbHolm.Items.Add(.GetString("cbHolmLast_8"))
                Case Else
                    lblHolm.Text = .GetString("lblHolmDE")
                    cbHolm.Items.Add(.GetString("cbHolmLast_1"))
                    cbHolm.Items.Add(.GetString("cbHolmLast_2"))
                    cbHolm.Items.Add(.GetString("cbHolmLast_3"))
                    cbHolm.Items.Add(.GetString("cbHolmLast_4"))
            End Select

            ' Picks the second item under every norm, because each list holds at least two
            ' entries.
            cbHolm.SelectedIndex = 1

            lblBlume.Text = .GetString("lblBlume")
            cbBlume.Items.Clear()
            cbBlume.Items.Add(.GetString("cbFlowerBox_1"))
            cbBlume.Items.Add(.GetString("cbFlowerBox_2"))
            cbBlume.SelectedIndex = 0

            ' The DataGridView indexer takes the column first, so these lines fill column 0 of
            ' rows 0 to 4. The same texts are copied into the matching LineLoads comments, which
            ' means LineLoads must hold at least five entries.
            DataGridLineLoads(0, 0).Value = "H1:" & .GetString("common_Holm1")
            DataGridLineLoads(0, 1).Value = "H1:" & .GetString("common_Holm2")
            DataGridLineLoads(0, 2).Value = "V1:" & .GetString("common_Blum")
            DataGridLineLoads(0, 3).Value = "H2:" & .GetString("common_H1")
            DataGridLineLoads(0, 4).Value = "V2:" & .GetString("common_V1")

            _DataElement.LineLoads(0).Comment = "H1:" & .GetString("common_Holm1")
            _DataElement.LineLoads(1).Comment = "H1:" & .GetString("common_Holm2")
            _DataElement.LineLoads(2).Comment = "V1:" & .GetString("common_Blum")
            ' Of the five line loads, only entries 2 and 4 are marked vertical here; the others
            ' keep whatever direction they already have.
            _DataElement.LineLoads(2).Direction = LoadDirection.Vertical
            _DataElement.LineLoads(3).Comment = "H2:" & .GetString("common_H1")
            _DataElement.LineLoads(4).Comment = "V2:" & .GetString("common_V1")
            _DataElement.LineLoads(4).Direction = LoadDirection.Vertical
            DataGridLineLoads.Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft ' Text left

            ' Angaben
            lblWindInput.Text = .GetString("lblWindInput")
            ' The selection is saved before Clear, which leaves no item selected, and restored
            ' after the refill. For example, index 1 (the cbWindInput_2 option) stays selected
            ' after a language switch.
            Index = cbWindInput.SelectedIndex
            cbWindInput.Items.Clear()

            ' For DIN, ÖNORM, NF and SIA a norm-specific entry comes first, so the translated
            ' option is the second item.
            Select Case _DataElement.Norm
                Case Data_Element.eNorm.DIN
                    cbWindInput.Items.Add("DIN EN 1991-1-4 NA D")
                Case Data_Element.eNorm.ÖNORM
                    cbWindInput.Items.Add("DIN EN 1991-1-4 NA AT")
                Case Data_Element.eNorm.NF
                    cbWindInput.Items.Add("DIN EN 1991-1-4 NA FR")
                Case Data_Element.eNorm.SIA
                    cbWindInput.Items.Add("SIA 261")
            End Select
            cbWindInput.Items.Add(.GetString("cbWindInput_2"))
            cbWindInput.SelectedIndex = Index

            lblWindDIN_Area.Text = .GetString("lblWindDIN_Area")
            lblWindDIN_h.Text = .GetString("lblWindDIN_h")
            lblWindPressure.Text = .GetString("lblWindPressure") & " wd,k [kN/m²]"
            lblWindSuction.Text = .GetString("lblWindSuction") & " ws,k [kN/m²]"

            lblWindSIA_qp0.Text = .GetString("lblWindSIA_qp0") & " q p0 [kN/m²] ="
            lblWindSIA_Category.Text = .GetString("lblWindSIA_Category")
            lblWindSIA_h.Text = .GetString("lblWindSIA_h") & " [m] ="
            lblWindSIA_cpP.Text = "c pe - " & .GetString("lblWindSIA_cpP") & " ="
            lblWindSIA_cpS.Text = "c pe - " & .GetString("lblWindSIA_cpS") & " ="
            lblHLoadAndWind.Text = .GetString("lblHLoadAndWind")

            ' Resultpage
            For i As Integer = 0 To _Stbtxt.GetUpperBound(0)
                _Stbtxt(i) = .GetString("Stbtxt_" & (i + 1).ToString)
            Next
            _txtNewCal = .GetString("txtNewCal")
            ' Writes straight to the result form's label, so frmResult must be assigned before the
            ' language is applied.
            _frmResult.Label1.Text = _txtNewCal

            cbWindDIN_Area.Items.Clear()
            cbWindDIN_Area.Items.Add(.GetString("cbWindDIN_Area_1"))
            cbWindDIN_Area.Items.Add(.GetString("cbWindDIN_Area_2"))
            cbWindDIN_Area.SelectedIndex = 0

            cbWindDIN_h.Items.Clear()
            cbWindDIN_h.Items.Add(.GetString("cbWindDIN_h_1"))
            cbWindDIN_h.Items.Add(.GetString("cbWindDIN_h_2"))
            cbWindDIN_h.Items.Add(.GetString("cbWindDIN_h_3"))
            cbWindDIN_h.Items.Add(.GetString("cbWindDIN_h_4"))
            cbWindDIN_h.SelectedIndex = 0

            cbWindSIA_Cat.Items.Clear()
            cbWindSIA_Cat.Items.Add(.GetString("cbWindSIA_Cat_1"))
            cbWindSIA_Cat.Items.Add(.GetString("cbWindSIA_Cat_2"))
            cbWindSIA_Cat.Items.Add(.GetString("cbWindSIA_Cat_3"))
            cbWindSIA_Cat.Items.Add(.GetString("cbWindSIA_Cat_4"))
            cbWindSIA_Cat.SelectedIndex = 2

            ' Keeps the current selection across the refill, in the same way as cbWindInput.
            Index = cbHLoadAndWind.SelectedIndex
            cbHLoadAndWind.Items.Clear()
            cbHLoadAndWind.Items.Add(.GetString("cbHLoadAndWind_1"))
            cbHLoadAndWind.Items.Add(.GetString("cbHLoadAndWind_2"))
            cbHLoadAndWind.SelectedIndex = Index

            lblBRA.Text = .GetString("lblBRA")
            lblType.Text = .GetString("lblType")
            lblImplementation.Text = .GetString("lblImplementation")
            lblLengthType.Text = .GetString("lblLengthType")

            cbImplementation.Items.Clear()
            cbImplementation.Items.Add(.GetString("cbImplementation_1"))
            cbImplementation.Items.Add(.GetString("cbImplementation_2"))
            cbImplementation.SelectedIndex = 0

            cbLengthType.Items.Clear()
            cbLengthType.Items.Add(.GetString("cbLengthType_1"))
            cbLengthType.Items.Add(.GetString("cbLengthType_2"))
            cbLengthType.Items.Add(.GetString("cbLengthType_3"))
            cbLengthType.Items.Add(.GetString("cbLengthType_4"))
            cbLengthType.SelectedIndex = 0

            _lblBRALength(0) = .GetString("lblBRALength_1")
            _lblBRALength(1) = .GetString("lblBRALength_2")

            cbCastIntoConcrete.Text = .GetString("cbCastIntoConcrete")
            cbDoubleAnchors.Text = .GetString("cbDoubleAnchors")

            For i As Integer = 0 To _msgText.GetUpperBound(0)
                _msgText(i) = .GetString("msgText_" & (i + 1).ToString)
            Next

            ' The keys are 0-based here: element 0 reads msgCnom_0.
            For i As Integer = 0 To _cnomText.GetUpperBound(0)
                _cnomText(i) = .GetString("msgCnom_" & i.ToString)
            Next

            ' Releases the string table before SetJType, which loads and clears it again on its
            ' own.
            .Clear()
            SetJType()

        End With
    End Sub

    ''' <summary>
    ''' Order matters here. GeoValue is reset first. Setting GeoCase to 1 then clears the
    ''' calculation and raises GeoCaseChanged. RefreshValues and _Graphic.Modify follow, so _Graphic
    ''' must already be set by Display. The cover defaults to 25, or to 30 for NF.
    ''' </summary>
    Public Sub SetDefaultValues()

        TabControl1.SelectedIndex = 0

        With TextPosition
            .Text = "1"
            .Focus()
        End With

        TextPosBem.Text = ""
        Anz_NumEdit.Value = "1"

        _DataElement.GeoValue = Nothing

        GeoCase = 1
        RefreshValues()
        _Graphic.Modify()

        cbReinforcement.SelectedIndex = 0

        neCnom.Value = "25"

        Select Case _DataElement.Norm
            Case Data_Element.eNorm.NF
                neCnom.Value = "30"
        End Select
        cbHolm.SelectedIndex = 1
        cbBlume.SelectedIndex = 0
        ' Default line loads: entry 0 has Vq 1 at eV 120, entry 1 has Vq -0.5 at eV 120, and entry
        ' 2 has Vg 0.35 at eV 0. Entries 3 and 4 are set to zero.
        _DataElement.LineLoads(0).Vq = 1
        _DataElement.LineLoads(0).eV = 120

        _DataElement.LineLoads(1).Vq = -0.5
        _DataElement.LineLoads(1).eV = 120

        _DataElement.LineLoads(2).Vg = 0.35
        _DataElement.LineLoads(2).eV = 0

        _DataElement.LineLoads(3).Vg = 0.0
        _DataElement.LineLoads(3).Vq = 0.0
        _DataElement.LineLoads(3).eV = 0

        _DataElement.LineLoads(4).Vg = 0.0
        _DataElement.LineLoads(4).Vq = 0.0
        _DataElement.LineLoads(4).eV = 0

        ' The grid is bound again after the defaults are written, so it shows the new values.
        DataGridLineLoads.DataSource = _DataElement.LineLoads

        ' Index 1 is the translated second wind option that SetLanguage adds after the norm entry.
        cbWindInput.SelectedIndex = 1
        cbWindDIN_Area.SelectedIndex = 0
        cbWindDIN_h.SelectedIndex = 0
        ' NumEdit values are assigned as strings, so the numbers are converted with ToString, for
        ' example 0.9 becomes "0.9".
        neWindSIA_qp0.Value = (0.9).ToString()
        neWindSIA_z.Value = (10).ToString()
        neWindSIA_cpP.Value = (0.85).ToString()
        neWindSIA_cpS.Value = (0.85).ToString()
        cbWindSIA_Cat.SelectedIndex = 2

        cbHLoadAndWind.SelectedIndex = 0
        cbBRA.SelectedIndex = 0
        cbImplementation.SelectedIndex = 0
        cbType.SelectedIndex = 0

        nSpecialLength.Enabled = False
        cbLengthType.SelectedIndex = 0

        cbCastIntoConcrete.Checked = False
        ' These go straight to the BRAData singleton, which is the same object as _BRA, so
        ' SetDataSet will then pick the standard label file.
        BRAData.Obj.BuiltInTolerance = 30
        BRAData.Obj.HighGradeReinforcement = False
    End Sub

    ''' <summary>
    ''' The second type is offered only when cbCastIntoConcrete is unchecked. The selection always
    ''' goes back to the first entry, so re-running this after toggling the checkbox drops any
    ''' earlier type choice.
    ''' </summary>
    Private Sub SetJType()
        With _Language
            .Load(Me.Name)

            cbType.Items.Clear()
            cbType.Items.Add(.GetString("cbType_1"))
            If cbCastIntoConcrete.Checked = False Then
                cbType.Items.Add(.GetString("cbType_2"))
            End If
            cbType.SelectedIndex = 0

            .Clear()

        End With
    End Sub

#End Region

    ''' <summary>
    ''' Only stores the passed references in fields; ByRef has no further effect here. The form is
    ''' shown modeless through MyBase.Show.
    ''' </summary>
    Public Sub Display(ByRef Data As SolutionData, ByRef Calculation As CalBRA, ByVal Graphic As BRAGraphic)
        _DataList = Data
        _Calculation = Calculation
        _Graphic = Graphic
        MyBase.Show()
    End Sub

    ''' <summary>
    ''' Chooses the embedded label file by HighGradeReinforcement: GeoInputLabelA4.xml when true,
    ''' GeoInputLabel.xml otherwise. _Ds is cleared first so rows from the other file do not stay
    ''' mixed in.
    ''' </summary>
    Private Sub SetDataSet()
        If _BRA.HighGradeReinforcement = True Then
            _Ds.Clear()
            _Ds.ReadXml(
           Reflection.Assembly.GetExecutingAssembly().GetManifestResourceStream("BRA.GeoInputLabelA4.xml"))
        Else
            _Ds.Clear()
            _Ds.ReadXml(
           Reflection.Assembly.GetExecutingAssembly().GetManifestResourceStream("BRA.GeoInputLabel.xml"))
        End If
    End Sub

    ''' <summary>
    ''' Attaches NumEdit_AfterChanged to each NumEdit placed directly in PanelGeo and GBoxLoad, then
    ''' to the named editors one by one. AddHandler does not check for duplicates, so calling this
    ''' twice would run the handler twice for each change.
    ''' </summary>
    Private Sub SetNumEdit_AfterChanged()

        For Each ocon As Control In PanelGeo.Controls
            If TypeOf ocon Is NumEdit Then AddHandler CType(ocon, NumEdit).AfterChanged, AddressOf NumEdit_AfterChanged
        Next

        For Each ocon As Control In GBoxLoad.Controls
            If TypeOf ocon Is NumEdit Then AddHandler CType(ocon, NumEdit).AfterChanged, AddressOf NumEdit_AfterChanged
        Next

        ' for L (possible statically system)
        With neL
            AddHandler Me.neL.AfterChanged, AddressOf NumEdit_AfterChanged
        End With

        ' for Lleft (length pressurebar)
        With neLleft
            AddHandler Me.neLleft.AfterChanged, AddressOf NumEdit_AfterChanged
        End With

        ' for Lright (length anchor)
        With neLright
            AddHandler Me.neLright.AfterChanged, AddressOf NumEdit_AfterChanged
        End With

        ' for LSpan (length from pressuresupport to anchor)
        With neLSpan
            AddHandler Me.neLSpan.AfterChanged, AddressOf NumEdit_AfterChanged
        End With

        ' for Reinforcement
        With neCnom
            AddHandler Me.neCnom.AfterChanged, AddressOf NumEdit_AfterChanged
        End With

        With neDistancePressuresupport
            AddHandler Me.neDistancePressuresupport.AfterChanged, AddressOf NumEdit_AfterChanged
        End With

    End Sub

    ''' <summary>
    ''' The span input is shown only while BRAPlus is active. When it is hidden, the value is also
    ''' reset to "0".
    ''' </summary>
    Private Sub SetLSpanVisible()
        If BRAPlus.Obj.Active = True Then
            Me.lblLSpan.Visible = True
            Me.neLSpan.Visible = True
        Else
            Me.lblLSpan.Visible = False
            Me.neLSpan.Visible = False
            Me.neLSpan.Value = "0"
        End If
    End Sub

    ''' <summary>
    ''' Flow: RefreshValues reads the inputs, InputError sets OK, and calculation values are passed
    ''' on only when OK is True. OK then takes the calculator's own Ok flag. On an exception, OK is
    ''' set to False, results are cleared and the message is shown prefixed with "Calculation:".
    ''' </summary>
    Private Sub Calculation()
        Try
            RefreshValues()

            InputError()

            If OK = False Then Exit Sub
            SetCalculationValues()
            _Calculation.Calculation()
            OK = _Calculation.Ok

        Catch ex As Exception

            OK = False
            _Calculation.Clear()

            MessageBox.Show(String.Format("{0}: {1}", "Calculation", ex.Message), Application.ProductName,
                                MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

    End Sub

End Class
