' Moves the edited element's settings (_DataElement) into the input controls and keeps the
' controls, the element and the graphic in step as the norm, geometric case and values change.
' InitGeoInput picks the geometry value object for GeoCase, then has SetGeoInputVisible and
' SetMinMaxValues fill the twenty geometry fields with labels, defaults and bounds from the _Ds
' tables, using the row at GeoCase - 1. Every input control registered by SetControls_ClearEvents
' clears _Calculation when it changes. The DoClear and IsCalculated handlers of _Calculation
' redraw _Graphic. frmInput_Load sets up handlers, norm list, five default line loads and grid
' columns, and must end by publishing _DataElement as the specification for new positions.
#Region "Imports"

Imports SellaVia
Imports SellaVia.Windows
Imports SellaVia.Data
Imports SellaVia.Calculation
Imports SellaVia.Globalization
Imports ViewGraphic

#End Region

Partial Public Class frmInput
    Inherits System.Windows.Forms.Form
    Implements ViewGraphic.IViewClickHandle, IDataSelectedElementHandling

    ''' <summary>
    ''' Copies the stored element back into the controls. Norm and GeoCase are assigned first,
    ''' because the wind block below branches on the form's Norm and the geometry fields follow the
    ''' current case.
    ''' </summary>
    Public Sub Restore_Values()
        With _DataElement

            Norm = .Norm
            BRAData.Obj.TypeDesignExamination = .TypeDesignExamination
            GeoCase = .GeoCase
            TextPosition.Text = .Position
            TextPosBem.Text = .PosBem
            Anz_NumEdit.Value = .Anzahl.ToString
            Restore_GeoValues()
            'Reinforcement:
            cbReinforcement.SelectedIndex = .Reinforcement.Mat
            neCnom.Value = .Reinforcement.Cnom.ToString
            cbHolm.SelectedIndex = .HolmLastCase.LoadCase
            ' The mapping is inverted: a flower box load selects index 0 and no flower box selects
            ' index 1.
            If .FlowerBoxLoad.FlowerBox Then
                cbBlume.SelectedIndex = 0
            Else
                cbBlume.SelectedIndex = 1
            End If
            neConcreteDensity.Value = _DataElement.ConcreteDensity.ToString
            ' Replaces the element's list with its own clone and rebinds the grid to that new list
            ' object, so grid edits go to the clone.
            _DataElement.LineLoads = .LineLoads.Clone
            DataGridLineLoads.DataSource = _DataElement.LineLoads

            ' The cast must match the norm. DIN, ÖNORM and NF share Data_WindDIN, while SIA uses
            ' Data_WindSIA. A mismatched Wind object throws InvalidCastException here.
            Select Case Norm
                Case Data_Element.eNorm.DIN, Data_Element.eNorm.ÖNORM, Data_Element.eNorm.NF
                    Dim myWind As Data_WindDIN = CType(.Wind, Data_WindDIN)
                    ' Direct input maps to index 1 and norm-based input to index 0, the same
                    ' meaning _MyInstance_NormChanged uses when it picks the visible wind panel.
                    If myWind.directInput = True Then
                        cbWindInput.SelectedIndex = 1
                    Else
                        cbWindInput.SelectedIndex = 0
                    End If
                    neWd.Value = myWind.wd.ToString
                    neWs.Value = myWind.ws.ToString
                    cbWindDIN_Area.SelectedIndex = myWind.WindArea
                    cbWindDIN_h.SelectedIndex = myWind.HeightOverGround
                ' SIA adds its own pressure, height, pressure-coefficient and ground-category
                ' fields on top of the shared wd and ws values.
                Case Data_Element.eNorm.SIA
                    Dim myWind As Data_WindSIA = CType(.Wind, Data_WindSIA)
                    If myWind.directInput = True Then
                        cbWindInput.SelectedIndex = 1
                    Else
                        cbWindInput.SelectedIndex = 0
                    End If
                    neWd.Value = myWind.wd.ToString
                    neWs.Value = myWind.ws.ToString
                    neWindSIA_qp0.Value = myWind.qp0.ToString
                    neWindSIA_z.Value = myWind.z.ToString
                    neWindSIA_cpP.Value = myWind.cp_P.ToString
                    neWindSIA_cpS.Value = myWind.cp_S.ToString
                    cbWindSIA_Cat.SelectedIndex = myWind.GroundCategory
            End Select

            neDeltaT.Value = _DataElement.DeltaT.ToString

            ' A true HLoadAndWind selects index 0 and false selects index 1.
            If .LoadCaseCombination.HLoadAndWind = True Then
                cbHLoadAndWind.SelectedIndex = 0
            Else
                cbHLoadAndWind.SelectedIndex = 1
            End If

            ' The stored enum values are used directly as list indices, so each enum order must
            ' match its combo's item order. For cbBRA, index 0 is "auto" (see SetBRAItems).
            cbBRA.SelectedIndex = .BRA.Name
            cbImplementation.SelectedIndex = .BRA.Implementation
            cbCastIntoConcrete.Checked = .BRA.CastIntoConcrete
            cbType.SelectedIndex = .BRA.Type
            nSpecialLength.Value = .BRA.SpecialLength.ToString
            cbLengthType.SelectedIndex = .BRA.LengthType

            BRAData.Obj.BuiltInTolerance = .BRA.BuiltInTolerance
            BRAData.Obj.HighGradeReinforcement = .BRA.HighGradeReinforcement

            ' Double anchors are only restored while BRA+ is active, otherwise the box is
            ' unchecked. IIf evaluates both branches before choosing.
            cbDoubleAnchors.Checked = CBool(IIf(BRAPlus.Obj.Active = True, .BRA.DoubleAnchors, False))

        End With
    End Sub
    ''' <summary>
    ''' Drops any previous result before handing the current element to the calculation.
    ''' </summary>
    Private Sub SetCalculationValues()
        With _Calculation
            .Clear()
            .DataElement = _DataElement
        End With
    End Sub
    Private Sub InputError()

        OK = True

        _Calculation.msgList.Clear()

        'Inputdaten updaten
        If OK <> True Then _Calculation.msgList.Update()

    End Sub
    ''' <summary>
    ''' Shows the first n geometry inputs by their position in PanelGeo.Controls, not by name. iNum
    ''' starts at 20 and each Label takes the current number, then decrements it. A NumEdit takes
    ''' the current number without decrementing, so it shares the number of the Label that follows
    ''' it. Other controls are skipped and do not count. Example n = 5: the labels numbered 20 to 6
    ''' and their edits are hidden, and the last five pairs are visible.
    ''' </summary>
    Private Sub SetGeoInputVisible(ByVal n As Integer, ByVal DefaultValues As Boolean)
        Dim iNum As Integer = 20
        For ccc As Integer = 0 To PanelGeo.Controls.Count - 1
            If TypeOf PanelGeo.Controls.Item(ccc) Is Label Then
                DirectCast(PanelGeo.Controls.Item(ccc), Label).Visible = (iNum <= n)
                iNum -= 1
                Continue For
            ElseIf TypeOf PanelGeo.Controls.Item(ccc) Is NumEdit Then
                DirectCast(PanelGeo.Controls.Item(ccc), NumEdit).Visible = (iNum <= n)
            Else
                Continue For
            End If
        Next

        Dim GeoRow As GeoInputLabel.LabelRow
        ' GeoCase is 1-based, so case 1 reads row 0. All twenty captions are written, including
        ' those of hidden fields.
        GeoRow = CType(_Ds.Tables.Item("Label").Rows(GeoCase - 1), GeoInputLabel.LabelRow)
        lblGeo_1.Text = String.Format("{0} [cm] =", GeoRow.C1)
        lblGeo_2.Text = String.Format("{0} [cm] =", GeoRow.C2)
        lblGeo_3.Text = String.Format("{0} [cm] =", GeoRow.C3)
        lblGeo_4.Text = String.Format("{0} [cm] =", GeoRow.C4)
        lblGeo_5.Text = String.Format("{0} [cm] =", GeoRow.C5)
        lblGeo_6.Text = String.Format("{0} [cm] =", GeoRow.C6)
        lblGeo_7.Text = String.Format("{0} [cm] =", GeoRow.C7)
        lblGeo_8.Text = String.Format("{0} [cm] =", GeoRow.C8)
        lblGeo_9.Text = String.Format("{0} [cm] =", GeoRow.C9)
        lblGeo_10.Text = String.Format("{0} [cm] =", GeoRow.C10)
        lblGeo_11.Text = String.Format("{0} [cm] =", GeoRow.C11)
        lblGeo_12.Text = String.Format("{0} [cm] =", GeoRow.C12)
        lblGeo_13.Text = String.Format("{0} [cm] =", GeoRow.C13)
        lblGeo_14.Text = String.Format("{0} [cm] =", GeoRow.C14)
        lblGeo_15.Text = String.Format("{0} [cm] =", GeoRow.C15)
        lblGeo_16.Text = String.Format("{0} [cm] =", GeoRow.C16)
        lblGeo_17.Text = String.Format("{0} [cm] =", GeoRow.C17)
        lblGeo_18.Text = String.Format("{0} [cm] =", GeoRow.C18)
        lblGeo_19.Text = String.Format("{0} [cm] =", GeoRow.C19)
        lblGeo_20.Text = String.Format("{0} [cm] =", GeoRow.C20)

        ' InitGeoInput passes True only when it has just created a fresh GeoValue for the case.
        ' The table defaults then overwrite the fields; otherwise the user's values stay.
        If DefaultValues = True Then
            Dim GeoRowValues As GeoInputLabel.ValuesRow
            GeoRowValues = CType(_Ds.Tables.Item("Values").Rows(GeoCase - 1), GeoInputLabel.ValuesRow)
            neGeo_1.Value = GeoRowValues.C1.ToString
            neGeo_2.Value = GeoRowValues.C2.ToString
            neGeo_3.Value = GeoRowValues.C3.ToString
            neGeo_4.Value = GeoRowValues.C4.ToString
            neGeo_5.Value = GeoRowValues.C5.ToString
            neGeo_6.Value = GeoRowValues.C6.ToString
            neGeo_7.Value = GeoRowValues.C7.ToString
            neGeo_8.Value = GeoRowValues.C8.ToString
            neGeo_9.Value = GeoRowValues.C9.ToString
            neGeo_10.Value = GeoRowValues.C10.ToString
            neGeo_11.Value = GeoRowValues.C11.ToString
            neGeo_12.Value = GeoRowValues.C12.ToString
            neGeo_13.Value = GeoRowValues.C13.ToString
            neGeo_14.Value = GeoRowValues.C14.ToString
            neGeo_15.Value = GeoRowValues.C15.ToString
            neGeo_16.Value = GeoRowValues.C16.ToString
            neGeo_17.Value = GeoRowValues.C17.ToString
            neGeo_18.Value = GeoRowValues.C18.ToString
            neGeo_19.Value = GeoRowValues.C19.ToString
            neGeo_20.Value = GeoRowValues.C20.ToString
        End If

        ' Bounds are applied on every call, also when the existing values were kept.
        SetMinMaxValues()

    End Sub
    ''' <summary>
    ''' Takes lower and upper bounds for all twenty fields from the "Min" and "Max" rows of the
    ''' current case, using the same GeoCase - 1 row index as the labels.
    ''' </summary>
    Private Sub SetMinMaxValues()
        Dim Geo As GeoInputLabel.MinRow = CType(_Ds.Tables.Item("Min").Rows(GeoCase - 1), GeoInputLabel.MinRow)

        neGeo_1.Min = Geo.C1
        neGeo_2.Min = Geo.C2
        neGeo_3.Min = Geo.C3
        neGeo_4.Min = Geo.C4
        neGeo_5.Min = Geo.C5
        neGeo_6.Min = Geo.C6
        neGeo_7.Min = Geo.C7
        neGeo_8.Min = Geo.C8
        neGeo_9.Min = Geo.C9
        neGeo_10.Min = Geo.C10
        neGeo_11.Min = Geo.C11
        neGeo_12.Min = Geo.C12
        neGeo_13.Min = Geo.C13
        neGeo_14.Min = Geo.C14
        neGeo_15.Min = Geo.C15
        neGeo_16.Min = Geo.C16
        neGeo_17.Min = Geo.C17
        neGeo_18.Min = Geo.C18
        neGeo_19.Min = Geo.C19
        neGeo_20.Min = Geo.C20

        Dim GeoM As GeoInputLabel.MaxRow = CType(_Ds.Tables.Item("Max").Rows(GeoCase - 1), GeoInputLabel.MaxRow)

        neGeo_1.Max = GeoM.C1
        neGeo_2.Max = GeoM.C2
        neGeo_3.Max = GeoM.C3
        neGeo_4.Max = GeoM.C4
        neGeo_5.Max = GeoM.C5
        neGeo_6.Max = GeoM.C6
        neGeo_7.Max = GeoM.C7
        neGeo_8.Max = GeoM.C8
        neGeo_9.Max = GeoM.C9
        neGeo_10.Max = GeoM.C10
        neGeo_11.Max = GeoM.C11
        neGeo_12.Max = GeoM.C12
        neGeo_13.Max = GeoM.C13
        neGeo_14.Max = GeoM.C14
        neGeo_15.Max = GeoM.C15
        neGeo_16.Max = GeoM.C16
        neGeo_17.Max = GeoM.C17
        neGeo_18.Max = GeoM.C18
        neGeo_19.Max = GeoM.C19
        neGeo_20.Max = GeoM.C20
    End Sub
    ''' <summary>
    ''' Prepares geometry input for the current GeoCase and rewires the field that drives the
    ''' horizontal load eccentricity (hh_NumEdit).
    ''' </summary>
    Private Sub InitGeoInput()

        Dim oldType As System.Type = Nothing

        ' The previous value type is captured first, so a change of case can be detected after
        ' GeoValue is replaced.
        If _DataElement.GeoValue IsNot Nothing Then oldType = _DataElement.GeoValue.GetType

        ' Detaches hh_AfterChanged from the previous field before a new one is chosen. Without
        ' this, a field chosen again would get the handler twice and update the loads twice per
        ' change.
        If Not (hh_NumEdit Is Nothing) Then RemoveHandler hh_NumEdit.AfterChanged, AddressOf hh_AfterChanged

        ' Field count and eccentricity field per case: 1 and 7 show 5 fields and use neGeo_3; 2, 5
        ' and 9 show 8 and use neGeo_5; 3 and 4 show 12 and use neGeo_8; 6 shows 17 and uses
        ' neGeo_10; 8 shows 9 and uses neGeo_6. A GeoCase outside 1 to 9 leaves GeoValue and
        ' hh_NumEdit unchanged.
        Select Case GeoCase
            Case 1
                ' The value object is only replaced, and defaults only loaded, when its type does
                ' not match the case. Re-entering the same case keeps the user's geometry.
                If Not (TypeOf _DataElement.GeoValue Is GeoValueCase1) Then
                    _DataElement.GeoValue = Nothing
                    _DataElement.GeoValue = New GeoValueCase1
                    SetGeoInputVisible(5, True)
                Else
                    SetGeoInputVisible(5, False)
                End If

                hh_NumEdit = neGeo_3
                cbImplementation.Enabled = True
            Case 2
                If Not (TypeOf _DataElement.GeoValue Is GeoValueCase2) Then
                    _DataElement.GeoValue = Nothing
                    _DataElement.GeoValue = New GeoValueCase2
                    SetGeoInputVisible(8, True)
                Else
                    SetGeoInputVisible(8, False)
                End If
                hh_NumEdit = neGeo_5
            Case 3
                If Not (TypeOf _DataElement.GeoValue Is GeoValueCase3) Then
                    _DataElement.GeoValue = Nothing
                    _DataElement.GeoValue = New GeoValueCase3
                    SetGeoInputVisible(12, True)
                Else
                    SetGeoInputVisible(12, False)
                End If
                hh_NumEdit = neGeo_8
            Case 4
                If Not (TypeOf _DataElement.GeoValue Is GeoValueCase4) Then
                    _DataElement.GeoValue = Nothing
                    _DataElement.GeoValue = New GeoValueCase4
                    SetGeoInputVisible(12, True)
                Else
                    SetGeoInputVisible(12, False)
                End If
                hh_NumEdit = neGeo_8
            Case 5
                If Not (TypeOf _DataElement.GeoValue Is GeoValueCase5) Then
                    _DataElement.GeoValue = Nothing
                    _DataElement.GeoValue = New GeoValueCase5
                    SetGeoInputVisible(8, True)
                Else
                    SetGeoInputVisible(8, False)
                End If
                hh_NumEdit = neGeo_5
            Case 6
                If Not (TypeOf _DataElement.GeoValue Is GeoValueCase6) Then
                    _DataElement.GeoValue = Nothing
                    _DataElement.GeoValue = New GeoValueCase6
                    SetGeoInputVisible(17, True)
                Else
                    SetGeoInputVisible(17, False)
                End If
                hh_NumEdit = neGeo_10
            Case 7
                If Not (TypeOf _DataElement.GeoValue Is GeoValueCase7) Then
                    _DataElement.GeoValue = Nothing
                    _DataElement.GeoValue = New GeoValueCase7
                    SetGeoInputVisible(5, True)
                Else
                    SetGeoInputVisible(5, False)
                End If
                hh_NumEdit = neGeo_3
            Case 8
                If Not (TypeOf _DataElement.GeoValue Is GeoValueCase8) Then
                    _DataElement.GeoValue = Nothing
                    _DataElement.GeoValue = New GeoValueCase8
                    SetGeoInputVisible(9, True)
                Else
                    SetGeoInputVisible(9, False)
                End If
                hh_NumEdit = neGeo_6
            Case 9
                If Not (TypeOf _DataElement.GeoValue Is GeoValueCase9) Then
                    _DataElement.GeoValue = Nothing
                    _DataElement.GeoValue = New GeoValueCase9
                    SetGeoInputVisible(8, True)
                Else
                    SetGeoInputVisible(8, False)
                End If
                hh_NumEdit = neGeo_5
        End Select

        ' Attached after the Select so exactly one handler is on whichever field the case chose.
        AddHandler hh_NumEdit.AfterChanged, AddressOf hh_AfterChanged

        ' Type references are compared. The first call, with oldType Nothing, also counts as a
        ' change and refreshes.
        If _DataElement.GeoValue.GetType IsNot oldType Then
            RefreshValues()
        End If

        ' The graphic is rebuilt for the case on every call, whether or not the value type
        ' changed.
        _Graphic.NewCase(GeoCase, _DataElement)

        ' Case 7 forces the first implementation entry and locks the combo, and case 1 unlocks it.
        ' The other cases leave its Enabled state as it is.
        Select Case GeoCase
            Case 1
                cbImplementation.Enabled = True
            Case 7
                cbImplementation.SelectedIndex = 0
                cbImplementation.Enabled = False
        End Select

    End Sub
    ''' <summary>
    ''' Any edit in a registered control invalidates the last result. The guard covers changes
    ''' raised while _Calculation is still Nothing.
    ''' </summary>
    Private Sub ControlChanged(sender As Object, e As EventArgs)

        If _Calculation IsNot Nothing Then
            _Calculation.Clear()
        End If

    End Sub
    ''' <summary>
    ''' Walks the control tree recursively. The five input types get ControlChanged, and any other
    ''' control is treated as a container and searched. Each call adds the handlers again, so it
    ''' must run only once per control.
    ''' </summary>
    Private Sub SetControls_ClearEvents(MainCon As System.Windows.Forms.Control)
        Dim con As System.Windows.Forms.Control

        For Each con In MainCon.Controls
            If TypeOf con Is NumEdit Then
                AddHandler DirectCast(con, NumEdit).TextChanged, AddressOf ControlChanged
            ElseIf TypeOf con Is TextBox Then
                AddHandler DirectCast(con, TextBox).TextChanged, AddressOf ControlChanged
            ElseIf TypeOf con Is CheckBox Then
                AddHandler DirectCast(con, CheckBox).CheckedChanged, AddressOf ControlChanged
            ElseIf TypeOf con Is RadioButton Then
                AddHandler DirectCast(con, RadioButton).CheckedChanged, AddressOf ControlChanged
            ElseIf TypeOf con Is ComboBox Then
                AddHandler DirectCast(con, ComboBox).SelectedIndexChanged, AddressOf ControlChanged
            Else
                SetControls_ClearEvents(con)
            End If
        Next

    End Sub
    ''' <summary>
    ''' After a calculation the graphic is redrawn with the result, fitted to the view, and focus
    ''' returns to the calculate button.
    ''' </summary>
    Private Sub _Calculation_IsCalculated() Handles _Calculation.IsCalculated

        _Graphic.Modify()

        With _Graphic.Picture.Viewport
            .ZoomAll()
        End With

        Btn_Cal.Focus()

    End Sub
    ''' <summary>
    ''' Resets the selected BRA and the wind calculation result so the redrawn graphic no longer
    ''' shows a stale result.
    ''' </summary>
    Private Sub _Calculation_DoClear(sender As Object, e As EventArgs) Handles _Calculation.DoClear

        _DataElement.BRA.Selected = Data_BRA.eBRA.BRA_NONE

        If _DataElement.Wind IsNot Nothing Then
            _DataElement.Wind.CalculationWind = Nothing
        End If

        _Graphic.Modify()

        With _Graphic.Picture.Viewport
            .ZoomAll()
        End With

    End Sub
    ''' <summary>
    ''' Brings the controls in line with _DataElement.Norm. The norm combo entry is found by
    ''' matching each item's Tag to the norm value, and SelectedIndex is only assigned when it
    ''' differs, so no needless selection change is raised.
    ''' </summary>
    Private Sub _MyInstance_NormChanged(ByVal sender As Object, ByVal e As System.EventArgs)

        Dim n As Integer = Norm_ImageCombo.Items.Count - 1
        Dim i As Integer
        For i = 0 To n
            If CInt(CType(Norm_ImageCombo.Items(i), ImageComboItem).Tag) = CInt(_DataElement.Norm) Then
                If Norm_ImageCombo.SelectedIndex <> i Then
                    Norm_ImageCombo.SelectedIndex = i
                End If
                Exit For
            End If
        Next

        Dim T As Language
        ' A filled wind combo is the guard that the form's texts are loaded. Until then the
        ' norm-specific lists are not rebuilt.
        If (cbWindInput.Items.Count > 0) Then

            T = _Language
            T.Load(Me.Name)

            cbHolm.Items.Clear()

            ' Holm load lists differ per norm: DIN and SIA get four entries with the DE label,
            ' ÖNORM gets four, and NF gets five. Entry _4 is always last.
            Select Case _DataElement.Norm
                Case Data_Element.eNorm.DIN, Data_Element.eNorm.SIA
                    lblHolm.Text = T.GetString("lblHolmDE")
                    cbHolm.Items.Add(T.GetString("cbHolmLast_1"))
                    cbHolm.Items.Add(T.GetString("cbHolmLast_2"))
                    cbHolm.Items.Add(T.GetString("cbHolmLast_3"))
                    cbHolm.Items.Add(T.GetString("cbHolmLast_4"))
                Case Data_Element.eNorm.ÖNORM
                    lblHolm.Text = T.GetString("lblHolm")
                    cbHolm.Items.Add(T.GetString("cbHolmLast_5"))
                    cbHolm.Items.Add(T.GetString("cbHolmLast_6"))
                    cbHolm.Items.Add(T.GetString("cbHolmLast_7"))
                    cbHolm.Items.Add(T.GetString("cbHolmLast_4"))
                Case Data_Element.eNorm.NF
                    lblHolm.Text = T.GetString("lblHolm")
                    cbHolm.Items.Add(T.GetString("cbHolmLast_8"))
                    cbHolm.Items.Add(T.GetString("cbHolmLast_6"))
                    cbHolm.Items.Add(T.GetString("cbHolmLast_7"))
                    cbHolm.Items.Add(T.GetString("cbHolmLast_9")) 'Max # 75cm
                    cbHolm.Items.Add(T.GetString("cbHolmLast_4"))
            End Select

            T.Clear()

            ' Every norm change resets the Holm load case to the second entry. Restore_Values sets
            ' cbHolm only after assigning Norm.
            cbHolm.SelectedIndex = 1

            T = Nothing

        End If

        'minimal Cnom
        Dim Cmin_nA As Double = 15
        Dim Cmin As Double = 25
        ' Minimum cover depends on material and norm: 25 for normal and 15 for stainless
        ' reinforcement, raised to 30 and 20 under NF. Cnom is only ever raised. Example: NF,
        ' stainless, Cnom 18 becomes 20, while Cnom 40 stays 40.
        If _DataElement.Norm = Data_Element.eNorm.NF Then
            Cmin_nA = 20
            Cmin = 30
        End If
        Select Case _DataElement.Reinforcement.Mat
            Case Data_Reinforcement.eReinforcement.normal
                If _DataElement.Reinforcement.Cnom < Cmin Then _DataElement.Reinforcement.Cnom = Cmin
            Case Data_Reinforcement.eReinforcement.stainless
                If _DataElement.Reinforcement.Cnom < Cmin_nA Then _DataElement.Reinforcement.Cnom = Cmin_nA
        End Select
        neCnom.Value = _DataElement.Reinforcement.Cnom.ToString

        If cbWindInput.Items.Count > 0 Then
            'Replace Wind da dies sich nicht im Language.xml befindet:

            Dim s_1 As String = cbWindInput.Items.Item(1).ToString
            Dim i1 As Integer = cbWindInput.SelectedIndex

            ' The text of entry 1 (direct input) and the current index are saved before clearing.
            ' The list is then rebuilt as norm-specific standard at index 0 plus that text at
            ' index 1, so the previous selection index stays valid. This relies on the list
            ' already holding at least two entries.
            cbWindInput.Items.Clear()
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
            cbWindInput.Items.Add(s_1)
            cbWindInput.SelectedIndex = i1

        End If


        ' Index 0 shows the norm's own wind panel and any other index shows the direct panel. The
        ' group box height is the visible panel's bottom plus 10.
        Select Case Norm
            Case Data_Element.eNorm.DIN, Data_Element.eNorm.ÖNORM, Data_Element.eNorm.NF
                PanelWind_SIA.Visible = False

                If cbWindInput.SelectedIndex = 0 Then
                    PanelWind_Direct.Visible = False
                    PanelWind_DIN.Visible = True
                    GBoxWind.Height = PanelWind_DIN.Height + PanelWind_DIN.Top + 10
                Else
                    PanelWind_DIN.Visible = False
                    PanelWind_Direct.Visible = True
                    GBoxWind.Height = PanelWind_Direct.Height + PanelWind_Direct.Top + 10
                End If

                ' Wind is only replaced when its type does not fit. Switching among DIN, ÖNORM and
                ' NF keeps the entered Data_WindDIN values.
                If Not TypeOf _DataElement.Wind Is Data_WindDIN Then
                    _DataElement.Wind = Nothing
                    _DataElement.Wind = New Data_WindDIN
                End If


            Case Data_Element.eNorm.SIA
                PanelWind_DIN.Visible = False
                If cbWindInput.SelectedIndex = 0 Then
                    PanelWind_Direct.Visible = False
                    PanelWind_SIA.Visible = True
                Else
                    PanelWind_SIA.Visible = False
                    PanelWind_Direct.Visible = True
                End If
                ' Under SIA the height is always taken from the SIA panel, whichever panel is
                ' visible.
                GBoxWind.Height = PanelWind_SIA.Height + PanelWind_SIA.Top + 10

                If Not TypeOf _DataElement.Wind Is Data_WindSIA Then
                    _DataElement.Wind = Nothing
                    _DataElement.Wind = New Data_WindSIA
                End If
        End Select

        ' The existing gap between GBoxLoad and GBoxWind is reused as spacing below the resized
        ' wind box. Example: GBoxLoad Top 10 and Height 100, GBoxWind Top 120 gives a gap of 10;
        ' with a wind height of 200, GBoxLCombi.Top becomes 330.
        GBoxLCombi.Top = _
           GBoxWind.Top + GBoxWind.Height + _
           (GBoxWind.Top - GBoxLoad.Top - GBoxLoad.Height)


        GBoxTemperature.Top = _
            GBoxLCombi.Bottom + (GBoxWind.Top - GBoxLoad.Top - GBoxLoad.Height)

        ' Any in-progress edit in the graphic is abandoned because the element it was editing has
        ' changed.
        If Not (_ViewClickEdit Is Nothing) Then
            _ViewClickEdit.CancelEdit()
        End If

        SetGeoCaseBack()

    End Sub
    ''' <summary>
    ''' Order matters: the sketch gets the new case first, then the inputs and value object are
    ''' rebuilt, and finally any open graphic edit is cancelled.
    ''' </summary>
    Private Sub _MyInstance_GeoCaseChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        _frmSkizze.NewCase(GeoCase, _Ds)
        InitGeoInput()
        If Not (_ViewClickEdit Is Nothing) Then _ViewClickEdit.CancelEdit()
    End Sub
    ''' <summary>
    ''' The field held in hh_NumEdit is skipped here because hh_AfterChanged, attached to it by
    ''' InitGeoInput, already refreshes and redraws for it.
    ''' </summary>
    Private Sub NumEdit_AfterChanged(ByVal sender As Object, ByVal e As System.EventArgs)

        If Not (sender Is hh_NumEdit) Then
            RefreshValues()
            _Graphic.Modify()
        End If

    End Sub
    ''' <summary>
    ''' Copies the current eccentricity field into eV of the first two line loads when they are
    ''' horizontal, the two Holm loads set up in frmInput_Load. At least two loads must exist.
    ''' Example: case 1 with neGeo_3 = 110 sets both eV values from 120 to 110. CDbl parses the
    ''' value with the current culture.
    ''' </summary>
    Private Sub hh_AfterChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim i As Integer
        For i = 0 To 1
            If _DataElement.LineLoads(i).Direction = LoadDirection.Horizontal Then _DataElement.LineLoads(i).eV = CDbl(hh_NumEdit.Value)
        Next

        RefreshValues()
        _Graphic.Modify()
    End Sub
    ''' <summary>
    ''' Called when BRA+ is switched on or off. The checkbox handler is invoked directly so
    ''' dependent state follows even when Checked itself does not change.
    ''' </summary>
    Private Sub _BRAPlus_ActiveChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles _BRAPlus.ActiveChanged
        'setzt den min und min der Länge, abhängig ob BRA+ aktiviert ist, um
        SetLSpanVisible()
        SetGeoCaseBack()
        cbDoubleAnchors.Visible = BRAPlus.Obj.Active
        cbDoubleAnchors_CheckedChanged(Me, EventArgs.Empty)
    End Sub
    Private Sub SetGeoCaseBack()

    End Sub
    Private Sub frmInput_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' The data set must exist before anything reads the label, value, Min or Max tables.
        Me.SetDataSet()
        'Events registrieren
        AddHandler GeoCaseChanged, AddressOf _MyInstance_GeoCaseChanged
        AddHandler NormChanged, AddressOf _MyInstance_NormChanged

        graphicMenu1.Init(ContextMenuLoadPosition)
        graphicMenu1.ImageList = ImgMnuList
        graphicMenu1.AddIcon(mnuHorizontal, 0)
        graphicMenu1.AddIcon(mnuVertikal, 1)

        TabControl1.Left = 0
        TabControl1.Top = 0
        TabControl1.Width = Me.ClientSize.Width
        ' Registered before the norm list and line loads are filled, so later programmatic changes
        ' also reach ControlChanged.
        SetControls_ClearEvents(Me)

        SetNumEdit_AfterChanged()

        Norm_ImageCombo.Items.Add(New ImageComboItem("DIN EN 1992 / NA", 0, Data_Element.eNorm.DIN))
        Norm_ImageCombo.Items.Add(New ImageComboItem("ÖNORM EN/B 1992", 3, Data_Element.eNorm.ÖNORM))
        Norm_ImageCombo.Items.Add(New ImageComboItem("NF EN 1992 / NA", 4, Data_Element.eNorm.NF))
        Norm_ImageCombo.SelectedIndex = 0

        'LasteInfos
        'SIHOR
        For ccC As Integer = 1 To 3
            ' Three horizontal loads are created, then reconfigured below. Index 0 and 1 become
            ' Holm loads (q = 1.0 and -0.5 at e = 120), which hh_AfterChanged later updates. Index
            ' 2 is turned vertical as the flower-box load (g = 0.35 at e = 0). Two extra loads
            ' follow as index 3 (horizontal) and 4 (vertical).
            Dim LL As New LineLoad
            LL.Comment = "H" & ccC.ToString
            LL.Direction = LoadDirection.Horizontal
            _DataElement.LineLoads.Add(LL)
        Next
        'SIHOR1:
        _DataElement.LineLoads(0).Comment = "H1:Holmlast1"
        _DataElement.LineLoads(0).Vq = 1.0
        _DataElement.LineLoads(0).eV = 120
        'SIHOR2:
        _DataElement.LineLoads(1).Comment = "H1:Holmlast2"
        _DataElement.LineLoads(1).Vq = -0.5
        _DataElement.LineLoads(1).eV = 120
        'SIVER1:
        _DataElement.LineLoads(2).Comment = "V1:Blumenkästen"
        _DataElement.LineLoads(2).Direction = LoadDirection.Vertical
        _DataElement.LineLoads(2).Vg = 0.35
        _DataElement.LineLoads(2).eV = 0.0

        ' Only the four columns below are shown, each bound to a LineLoad property through
        ' DataPropertyName, so other properties such as Direction stay hidden.
        DataGridLineLoads.AutoGenerateColumns = False

        Dim DataColComment As New DataGridViewTextBoxColumn
        DataColComment.DataPropertyName = "Comment"
        DataColComment.HeaderText = ""
        DataColComment.Width = 105

        Dim DataColVg As New DataGridViewTextBoxColumn
        DataColVg.DataPropertyName = "Vg"
        DataColVg.HeaderText = "g [kN/m]"
        DataColVg.Width = 75

        Dim DataColVq As New DataGridViewTextBoxColumn
        DataColVq.DataPropertyName = "Vq"
        DataColVq.HeaderText = "q [kN/m]"
        DataColVq.Width = 75

        Dim DataColeV As New DataGridViewTextBoxColumn
        DataColeV.DataPropertyName = "eV"
        DataColeV.HeaderText = "e [cm]"
        DataColeV.Width = 65

        DataGridLineLoads.Columns.Add(DataColComment)
        DataGridLineLoads.Columns.Add(DataColVg)
        DataGridLineLoads.Columns.Add(DataColVq)
        DataGridLineLoads.Columns.Add(DataColeV)

        Dim Bl_H2 As New LineLoad
        Bl_H2.Comment = "H2:Zusatzlast"
        Bl_H2.Direction = LoadDirection.Horizontal
        _DataElement.LineLoads.Add(Bl_H2)

        Dim Bl_V2 As New LineLoad
        Bl_V2.Comment = "V2:Zusatzlast"
        Bl_V2.Direction = LoadDirection.Vertical
        _DataElement.LineLoads.Add(Bl_V2)
        ' Bound after all five loads are in: the list raises no change events, so rows added later
        ' would not reach the grid (SetLanguage writes rows 0 to 4).
        DataGridLineLoads.DataSource = _DataElement.LineLoads

        ' All three wind panels share one location. _MyInstance_NormChanged makes exactly one of
        ' them visible.
        PanelWind_SIA.Location = PanelWind_DIN.Location
        PanelWind_Direct.Location = PanelWind_DIN.Location
        SetBRAItems()
        ' The form itself receives clicks from the graphic view through its IViewClickHandle
        ' implementation.
        _Graphic.Picture.Viewport.ViewClickHandle = Me

        SetLSpanVisible()

        'map label with NumEdit
        _Label_NumEdit.Add("lblGeo_1", neGeo_1)
        _Label_NumEdit.Add("lblGeo_2", neGeo_2)
        _Label_NumEdit.Add("lblGeo_3", neGeo_3)
        _Label_NumEdit.Add("lblGeo_4", neGeo_4)
        _Label_NumEdit.Add("lblGeo_5", neGeo_5)
        _Label_NumEdit.Add("lblGeo_6", neGeo_6)
        _Label_NumEdit.Add("lblGeo_7", neGeo_7)
        _Label_NumEdit.Add("lblGeo_8", neGeo_8)
        _Label_NumEdit.Add("lblGeo_9", neGeo_9)
        _Label_NumEdit.Add("lblGeo_10", neGeo_10)
        _Label_NumEdit.Add("lblGeo_11", neGeo_11)
        _Label_NumEdit.Add("lblGeo_12", neGeo_12)
        _Label_NumEdit.Add("lblGeo_13", neGeo_13)
        _Label_NumEdit.Add("lblGeo_14", neGeo_14)
        _Label_NumEdit.Add("lblGeo_15", neGeo_15)
        _Label_NumEdit.Add("lblGeo_16", neGeo_16)
        _Label_NumEdit.Add("lblGeo_17", neGeo_17)
        _Label_NumEdit.Add("lblGeo_18", neGeo_18)
        _Label_NumEdit.Add("lblGeo_19", neGeo_19)
        _Label_NumEdit.Add("lblGeo_20", neGeo_20)


        'muss ganz am Ende des Ladens stehen!
        StructureComponent.SpecificationForNewPosition = _DataElement
        ' Input starts as not confirmed; InputError sets OK to True.
        OK = False
    End Sub
    ''' <summary>
    ''' Rebuilds the BRA list with "auto" at index 0 followed by eight types. BRA_2005 numbers them
    ''' 1 to 8, and BRA_2002 labels them from the array. Both produce nine entries, so a stored
    ''' index stays in range, while any other examination value leaves only "auto". The selection is
    ''' reset to "auto".
    ''' </summary>
    Private Sub SetBRAItems()
        cbBRA.Items.Clear()
        cbBRA.Items.Add("auto")
        Select Case BRAData.Obj.TypeDesignExamination
            Case eTypeDesignExamination.BRA_2005
                For i As Integer = 1 To 8
                    cbBRA.Items.Add("BRA " & i.ToString)
                Next
            Case eTypeDesignExamination.BRA_2002
                Dim br() As Integer = {100, 180, 300, 375, 500, 600, 750, 900}
                For i As Integer = 0 To 7
                    cbBRA.Items.Add("BRA " & br(i).ToString)
                Next
        End Select
        cbBRA.SelectedIndex = 0
    End Sub
End Class
