' Event handlers for the input form, each copying a control's value into _DataElement (mostly its
' BRA part) and then calling _Graphic.Modify to redraw. A click on the graphic reaches DoHandle,
' which picks either a NumEdit or a line load and opens _ViewClickEdit. The edited value returns
' through _ViewClickEdit_ValidatedEdit, so the two fields _ViewClickNumEdit and _LineLoadEdit
' carry state from the first call to the second and are reset there. Other handlers keep the
' line-load grid, the reinforcement cover Cnom and the wind inputs consistent with the chosen
' norm, and import results from the wind wizard.
Imports System.ComponentModel
Imports System.Windows.Forms.Integration
Imports ViewGraphic
Imports BRA.Data_BRA
Imports BRA.WindDIN_EN_1991_1_4_NA.Data
Imports SellaVia.Calculation.Kraglager
Imports SellaVia.Data
Imports SellaVia.SoftReg
Imports System.Runtime.InteropServices
Imports System.Windows.Interop

Partial Public Class frmInput
    Inherits System.Windows.Forms.Form
    Implements ViewGraphic.IViewClickHandle
    Implements IDataSelectedElementHandling



    'für ViewHandle



    Public Delegate Sub AddPosEventHandler(ByVal PosName As String)


    ''' <summary>
    ''' Refills cbLengthType from the language strings for this form's Name. Four entries are always
    ''' present, and a fifth is added and selected only under BRA_2002. Setting SelectedIndex on the
    ''' refilled list raises cbLengthType_SelectedIndexChanged, which writes LengthType and redraws.
    ''' </summary>
    Private Sub SetBRALength()
        With _Language

            .Load(Name)

            cbLengthType.Items.Clear()

			cbLengthType.Items.Add(.GetString("cbLengthType_1"))
			cbLengthType.Items.Add(.GetString("cbLengthType_2"))
			cbLengthType.Items.Add(.GetString("cbLengthType_3"))
			cbLengthType.Items.Add(.GetString("cbLengthType_4"))
			If BRAData.Obj.TypeDesignExamination = eTypeDesignExamination.BRA_2002 Then
				cbLengthType.Items.Add(.GetString("cbLengthType_5"))
				cbLengthType.SelectedIndex = 4
			Else
				cbLengthType.SelectedIndex = 0
			End If


            ' The loaded strings are released here, so every GetString call must come before this
            ' line.
            .Clear()
        End With
    End Sub

    Private Sub Btn_Cal_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Btn_Cal.Click


        ' The wait cursor covers only Calculation. DataSelectedElementChanged also calls this
        ' handler directly, so a selection change gets the same cursor.
        Cursor.Current = Cursors.WaitCursor
        Calculation()

        Cursor.Current = Cursors.Default
    End Sub

    Private Sub btnPosInsert_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPosInsert.Click
        ' Looks for an element with the typed position name in the current component; a match
        ' means storing will overwrite it.
        Dim oDataListElement As StructureElement = _DataList.CurrentComponentContains(TextPosition.Text)

        If oDataListElement IsNot Nothing Then
            If MessageBox.Show(_msgText(0),
                               _Language.CommentStr,
                               MessageBoxButtons.YesNo,
                               MessageBoxIcon.Information) = Windows.Forms.DialogResult.Yes Then
                ' RefreshValues runs before storing so that _DataElement carries the latest form
                ' values. If the user answers No, nothing is stored.
                RefreshValues()

                _DataList.ReplaceElement(oDataListElement, _DataElement, True)
            End If
        Else
            RefreshValues()

            _DataList.AddElement(_DataElement)
        End If
    End Sub

    Private Sub btnContinue_BT_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles _
        btnContinue_BT.Click, btnBack_Bew.Click, btnContinue_Load.Click, btnBack_Load.Click
        ' One handler serves all four navigation buttons: a Tag of "continue" moves one tab
        ' forward, and any other Tag moves one tab back.
        If Convert.ToString((CType(sender, Button)).Tag) = "continue" Then
            TabControl1.SelectedIndex = TabControl1.SelectedIndex + 1
        Else
            TabControl1.SelectedIndex = TabControl1.SelectedIndex - 1
        End If
    End Sub

    Private Sub Norm_ImageCombo_SelectedIndexChanged(sender As Object, e As EventArgs) _
        Handles Norm_ImageCombo.SelectedIndexChanged
        ' The Tag of the selected ImageComboItem holds the norm number, which CInt turns into the
        ' Norm value.
        Norm = CInt(CType(Norm_ImageCombo.Items(Norm_ImageCombo.SelectedIndex), ImageComboItem).Tag)
    End Sub

    Private Sub cbLengthType_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles cbLengthType.SelectedIndexChanged
        ' SelectedIndex is compared directly with eBRALengthType values, so the item order in
        ' SetBRALength must match that enum. Max and Special show the length field; every other
        ' type hides and disables it.
        Select Case cbLengthType.SelectedIndex
            Case eBRALengthType.Max
                Me.lbl_BRALength.Text = _lblBRALength(0) & " [mm]"
                Me.lbl_BRALength.Visible = True
                Me.nSpecialLength.Enabled = True
            Case eBRALengthType.Special
                Me.lbl_BRALength.Text = _lblBRALength(1) & " [mm]"
                Me.lbl_BRALength.Visible = True
                Me.nSpecialLength.Enabled = True
                ' Only Special copies the current field value at once, so a length already typed
                ' takes effect without waiting for Validated.
                _DataElement.BRA.SpecialLength = nSpecialLength.Value
                _Graphic.Modify()
            Case Else
                Me.lbl_BRALength.Visible = False
                Me.nSpecialLength.Enabled = False
        End Select
        ' The index is stored as the length type for every branch, including the hidden-field
        ' ones.
        _DataElement.BRA.LengthType = cbLengthType.SelectedIndex

        _Graphic.Modify()
    End Sub

    Private Sub cbImplementation_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles cbImplementation.SelectedIndexChanged
        _DataElement.BRA.Implementation = cbImplementation.SelectedIndex

        _Graphic.Modify()
    End Sub

    Private Sub cbCastIntoConcrete_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles cbCastIntoConcrete.CheckedChanged
        _DataElement.BRA.CastIntoConcrete = cbCastIntoConcrete.Checked

        _Graphic.Modify()

        ' SetJType runs after the redraw, once CastIntoConcrete already holds the new state.
        Call SetJType()
    End Sub

    Private Sub cbDoubleAnchors_CheckedChanged(sender As Object, e As EventArgs) Handles cbDoubleAnchors.CheckedChanged
        ' The checkbox counts only while BRAPlus is active; otherwise DoubleAnchors is forced to
        ' False whatever is ticked. The null check lets this handler run before _Graphic is set.
        _DataElement.BRA.DoubleAnchors = IIf(BRAPlus.Obj.Active, cbDoubleAnchors.Checked, False)
        If _Graphic IsNot Nothing Then _Graphic.Modify()
    End Sub

    Private Sub _BRA_TypeDesignExaminationChanged(ByVal Sender As Object, ByVal e As EventArgs) _
        Handles _BRA.TypeDesignExaminationChanged
        ' Items are rebuilt first, then the length list, because SetBRALength reads
        ' TypeDesignExamination to decide on the fifth entry.
        SetBRAItems()
        SetBRALength()
    End Sub

    Private Sub cbWindInput_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles cbWindInput.SelectedIndexChanged

        ' Index 0 shows the norm panel: the DIN panel for norms 0 to 2 and the SIA panel for SIA,
        ' and no panel for any other norm. Index 1 hides both norm panels and shows the
        ' direct-entry panel.
        Select Case cbWindInput.SelectedIndex
            Case 0
                Me.PanelWind_Direct.Visible = False
                Select Case _DataElement.Norm
                    Case 0, 1, 2
                        Me.PanelWind_DIN.Visible = True
                    Case Data_Element.eNorm.SIA
                        Me.PanelWind_SIA.Visible = True
                End Select
            Case 1
                Me.PanelWind_DIN.Visible = False
                Me.PanelWind_SIA.Visible = False
                Me.PanelWind_Direct.Visible = True
        End Select
    End Sub

    Private Sub cbType_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles cbType.SelectedIndexChanged
        _DataElement.BRA.Type = cbType.SelectedIndex

        _Graphic.Modify()
    End Sub

    Private Sub nSpecialLength_Validated(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles nSpecialLength.Validated
        ' The field is copied only while cbLengthType is at index 3; at any other index the typed
        ' value is not stored here.
        If cbLengthType.SelectedIndex = 3 Then
            _DataElement.BRA.SpecialLength = nSpecialLength.Value
            _Graphic.Modify()
        End If
    End Sub

    Private Sub _BRA_HighGradeReinforcementChanged(ByVal Sender As Object, ByVal e As EventArgs) _
        Handles _BRA.HighGradeReinforcementChanged
        ' The data set is reloaded before SetMinMaxValues so that the limits come from the new
        ' data.
        SetDataSet()

        SetMinMaxValues()
    End Sub

    ''' <summary>
    ''' Fixed IDs map straight to a label and its NumEdit. Other IDs containing "DL_" are matched
    ''' against labels in PanelGeo, and IDs starting with "e" name a line load by its Comment. Both
    ''' fields are expected to be Nothing on entry, since ValidatedEdit resets them.
    ''' </summary>
    Public Sub DoHandle(ByVal ID As String) Implements IViewClickHandle.DoHandle
        Dim lbl As String = String.Empty
        Select Case ID
            Case "DL_L"
                lbl = lblL.Text
                _ViewClickNumEdit = neL
            Case "DL_Lleft"
                lbl = lblLl.Text
                _ViewClickNumEdit = neLleft
            Case "DL_Lright"
                lbl = lblLr.Text
                _ViewClickNumEdit = neLright
            Case "_DL_LmidLeft"
                lbl = lblLSpan.Text
                _ViewClickNumEdit = neLSpan
            Case "L_BRA"
                lbl = lbl_BRALength.Text
                _ViewClickNumEdit = nSpecialLength
            Case "_DL_bD"
                lbl = lbl_DistancePressuresupport.Text
                _ViewClickNumEdit = neDistancePressuresupport
            Case Else
                If ID.IndexOf("DL_") > -1 Then
                    ' The trailing space keeps prefixes apart. For example, "DL_b" gives "b ",
                    ' which matches a label text starting with "b " but not one starting with
                    ' "bD".
                    Dim s As String = ID.Replace("DL_", "").Trim & " "
                    For li As Integer = 0 To PanelGeo.Controls.Count - 1
                        If TypeOf PanelGeo.Controls(li) Is Label Then
                            If CType(PanelGeo.Controls(li), Label).Text.IndexOf(s) = 0 Then

                                lbl = CType(PanelGeo.Controls(li), Label).Text
                                ' _Label_NumEdit is keyed by the label's Name, not by its text.
                                _ViewClickNumEdit =
                                    CType(_Label_NumEdit(PanelGeo.Controls(li).Name),
                                          SellaVia.Windows.NumEdit)

                                Exit For
                            End If
                        End If
                    Next
                ElseIf ID.IndexOf("e") = 0 Then
                    ' Drops the leading "e". The first line load whose Comment equals the rest
                    ' becomes the edit target.
                    Dim aID As String = ID.Substring(1)
					Dim LineLoadNF As LineLoad = _DataElement.LineLoads(0)
					For i As Integer = 0 To _DataElement.LineLoads.Count - 1
						If _DataElement.LineLoads(i).Comment.Equals(aID) Then
							_LineLoadEdit = _DataElement.LineLoads(i)
							Exit For
						End If
					Next
				End If
        End Select
        ' A NumEdit takes precedence over a line load. The editor gets that control's own Min, Max
        ' and RangeOfValue.
        If _ViewClickNumEdit IsNot Nothing Then
            _ViewClickEdit.DoEdit(lbl,
                                  _ViewClickNumEdit.Value,
                                  _ViewClickNumEdit.Min,
                                  _ViewClickNumEdit.Max,
                                  _ViewClickNumEdit.RangeOfValue)
        ElseIf _LineLoadEdit IsNot Nothing Then
            ' For a line load, the ID itself is the caption and eV is limited to -10000 to 10000.
            ' If nothing matched, no editor opens.
            _ViewClickEdit.DoEdit(ID, _LineLoadEdit.eV.ToString, -10000, 10000, 0)

        End If
    End Sub

    Private Sub _ViewClickEdit_ValidatedEdit(ByVal sender As Object, ByVal e As ViewClickEventArgs) _
        Handles _ViewClickEdit.ValidatedEdit
        ' A value is written back only when the edit was not cancelled and it differs from the
        ' current one.
        If Not e.Cancel Then
            If _ViewClickNumEdit IsNot Nothing Then
                If Not (_ViewClickNumEdit.Value.Equals(e.Value)) Then
                    _ViewClickNumEdit.Value = e.Value
                    ' The NumEdit path calls RefreshValues to pull the new value into _DataElement
                    ' before redrawing. The line-load path writes eV directly and only refreshes
                    ' the grid.
                    RefreshValues()
                    _Graphic.Modify()
                End If

            ElseIf _LineLoadEdit IsNot Nothing Then
                If Not (_LineLoadEdit.eV.Equals(e.Value)) Then
                    _LineLoadEdit.eV = Convert.ToDouble(e.Value)
                    DataGridLineLoads.Refresh()
                    _Graphic.Modify()
                End If

            End If
        End If
        ' Both targets are cleared on every outcome, including cancel, so the next click starts
        ' without a stale target.
        _ViewClickNumEdit = Nothing
        _LineLoadEdit = Nothing
    End Sub

    Public Sub DataSelectedElementChanged(ByVal sender As Object, ByVal e As EventArgs) _
        Implements IDataSelectedElementHandling.DataSelectedElementChanged
        ' Only StructurePosition selections are loaded into the form. Each one is then
        ' recalculated through the button handler.
        If TypeOf _DataList.SelectedElement Is StructurePosition Then
            RestoreData(CType(_DataList.SelectedElement, Data_Element))
            Btn_Cal_Click(Btn_Cal, EventArgs.Empty)
        End If
    End Sub

    Public Sub DataSelectedElementChanging(sender As Object,
                                           e As EventArgs) Implements IDataSelectedElementHandling.DataSelectedElementChanging

        ' Pending form edits are written into the current _DataElement before the selection moves
        ' away.
        RefreshValues()

    End Sub

    Private Sub DataGridLineLoadsPre_CellBeginEdit(sender As Object, e As DataGridViewCellCancelEventArgs) _
        Handles DataGridLineLoads.CellBeginEdit
        ' In VB, And binds tighter than Or, so this tests row and column pairs. Columns 1 and 2 of
        ' rows 0 to 2 are read-only unless BRAPlus is active.
        If Not _BRAPlus.Active AndAlso
                                   (e.RowIndex = 0 And e.ColumnIndex = 2 Or
                                    e.RowIndex = 0 And e.ColumnIndex = 1 Or
                                    e.RowIndex = 1 And e.ColumnIndex = 2 Or
                                    e.RowIndex = 1 And e.ColumnIndex = 1 Or
                                    e.RowIndex = 2 And e.ColumnIndex = 2 Or
                                    e.RowIndex = 2 And e.ColumnIndex = 1) Then

            e.Cancel = True
        End If
    End Sub

    Private Sub cbBlume_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles cbBlume.SelectedIndexChanged
        Select Case cbBlume.SelectedIndex
            Case 0
                ' Sets Vg of the third line load, so LineLoads must hold at least three entries.
                _DataElement.LineLoads(2).Vg = 0.35
            Case 1
                _DataElement.LineLoads(2).Vg = 0
        End Select
        DataGridLineLoads.Refresh()
    End Sub

    Private Sub cbHolm_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles cbHolm.SelectedIndexChanged

        '--------------------------
        ' Momente
        Dim hh As Double = 0.0
        ' hh is read from the geometry class that matches GeoCase. For a GeoCase outside 1 to 9,
        ' hh stays 0.
        Select Case _DataElement.GeoCase
            Case 1
                hh = CType(_DataElement.GeoValue, GeoValueCase1).hh
            Case 2
                hh = CType(_DataElement.GeoValue, GeoValueCase2).hh
            Case 3
                hh = CType(_DataElement.GeoValue, GeoValueCase3).hh
            Case 4
                hh = CType(_DataElement.GeoValue, GeoValueCase4).hh
            Case 5
                hh = CType(_DataElement.GeoValue, GeoValueCase5).hh
            Case 6
                hh = CType(_DataElement.GeoValue, GeoValueCase6).hh
            Case 7
                hh = CType(_DataElement.GeoValue, GeoValueCase7).hh
            Case 8
                hh = CType(_DataElement.GeoValue, GeoValueCase8).hh
            Case 9
                hh = CType(_DataElement.GeoValue, GeoValueCase9).hh
        End Select
        '--------------------------

        Select Case cbHolm.SelectedIndex
            ' Sets Vq for line loads 0 and 1, and both eV values are set to hh. Index 0 gives 0.6
            ' and -0.5 under NF, otherwise 0.5 and -0.5. Index 1 always gives 1.0 and -0.5.
            Case 0
                If _DataElement.Norm = Data_Element.eNorm.NF Then
                    _DataElement.LineLoads(0).Vq = 0.6
                    _DataElement.LineLoads(1).Vq = -0.5
                    _DataElement.LineLoads(0).eV = hh
                    _DataElement.LineLoads(1).eV = hh
                Else
                    _DataElement.LineLoads(0).Vq = 0.5
                    _DataElement.LineLoads(1).Vq = -0.5
                    _DataElement.LineLoads(0).eV = hh 
                    _DataElement.LineLoads(1).eV = hh
                End If
            Case 1
                _DataElement.LineLoads(0).Vq = 1.0
                _DataElement.LineLoads(1).Vq = -0.5
                _DataElement.LineLoads(0).eV = hh
                _DataElement.LineLoads(1).eV = hh
            Case 2
                ' Norm 0 gives 2.0 and -1.0, while ÖNORM and NF give 3.0 and -1.5. Any other norm
                ' leaves the previous values untouched.
                If _DataElement.Norm = 0 Then
                    _DataElement.LineLoads(0).Vq = 2.0
                    _DataElement.LineLoads(1).Vq = -1.0
                    _DataElement.LineLoads(0).eV = hh
                    _DataElement.LineLoads(1).eV = hh
                ElseIf _DataElement.Norm = Data_Element.eNorm.ÖNORM Or _DataElement.Norm = Data_Element.eNorm.NF Then
                    _DataElement.LineLoads(0).Vq = 3.0
                    _DataElement.LineLoads(1).Vq = -1.5
                    _DataElement.LineLoads(0).eV = hh
                    _DataElement.LineLoads(1).eV = hh
                End If
            Case 3
                ' Under NF, index 3 gives 2.0 and -1.0; otherwise it zeroes the load, and index 4
                ' always does. Zeroing also resets eV to 0, not to hh.
                If _DataElement.Norm = Data_Element.eNorm.NF Then
                    _DataElement.LineLoads(0).Vq = 2.0
                    _DataElement.LineLoads(1).Vq = -1.0
                    _DataElement.LineLoads(0).eV = hh
                    _DataElement.LineLoads(1).eV = hh
                Else
                    _DataElement.LineLoads(0).Vq = 0.0
                    _DataElement.LineLoads(1).Vq = 0.0
                    _DataElement.LineLoads(0).eV = 0.0
                    _DataElement.LineLoads(1).eV = 0.0
                End If
            Case 4
                _DataElement.LineLoads(0).Vq = 0.0
                _DataElement.LineLoads(1).Vq = 0.0
                _DataElement.LineLoads(0).eV = 0.0
                _DataElement.LineLoads(1).eV = 0.0
        End Select
        DataGridLineLoads.Refresh()
    End Sub

    Private Sub cbReinforcement_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles cbReinforcement.SelectedIndexChanged

        ' Minimum covers are 15 and 25, raised to 20 and 30 under NF. ValidateCnom uses the same
        ' thresholds.
        Dim tmpCnomLowGrade As Double = 15.0
        Dim tmpCnomHighGrade As Double = 25.0
        Select Case _DataElement.Norm
            Case Data_Element.eNorm.NF
                tmpCnomLowGrade = 20
                tmpCnomHighGrade = 30
        End Select


        ' Cnom is only ever raised, never lowered. For example, under NF with Cnom 22, index 0
        ' raises it to 30, and index 1 keeps 22 because 22 is at least 20.
        Select Case cbReinforcement.SelectedIndex
            Case 0
                If _DataElement.Reinforcement.Cnom < tmpCnomHighGrade Then _
                    _DataElement.Reinforcement.Cnom = tmpCnomHighGrade
                BRAData.Obj.HighGradeReinforcement = False
            Case 1
                If _DataElement.Reinforcement.Cnom < tmpCnomLowGrade Then _
                    _DataElement.Reinforcement.Cnom = tmpCnomLowGrade
                BRAData.Obj.HighGradeReinforcement = True
        End Select

        ' The possibly raised Cnom is written back to the field, so the field shows the stored
        ' value.
        neCnom.Value = _DataElement.Reinforcement.Cnom.ToString()
    End Sub


    Private Sub neCnom_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) _
        Handles neCnom.Validating

        If Not ValidateCnom() Then
            ' Cancelling keeps the focus in neCnom until the value passes.
            e.Cancel = True
        End If
    End Sub

    ''' <summary>
    ''' Returns False for any value below Cnom_G. A value between Cnom_G and Cnom_B with index 0
    ''' asks the user. For example, under NF a typed 25 is at least 20 but below 30, so the user is
    ''' asked.
    ''' </summary>
    Private Function ValidateCnom() As Boolean
        Dim OK As Boolean = True

        Dim Cnom_G As Double = 15.0
        Dim Cnom_B As Double = 25.0

        Select Case _DataElement.Norm
            Case Data_Element.eNorm.NF
                Cnom_G = 20
                Cnom_B = 30
        End Select

        ' The typed value is captured before the dialog so it can be stored as typed.
        Dim locNeCnomValue As Double = neCnom.Value

        If neCnom.Value < Cnom_G Then
            MessageBox.Show(String.Format(_cnomText(1), Cnom_G),
                            _cnomText(0),
                            MessageBoxButtons.OK,
                            MessageBoxIcon.Error)

            _errorProvider.SetError(neCnom, String.Format(_cnomText(1), Cnom_G))

            OK = False
        Else
            If neCnom.Value < Cnom_B And cbReinforcement.SelectedIndex = 0 Then
                If MessageBox.Show(String.Format(_cnomText(2), Cnom_B) & " " & _cnomText(3),
                                   _cnomText(0),
                                   MessageBoxButtons.YesNo,
                                   MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then


                    ' Cnom is set before switching the index. The reinforcement handler that runs
                    ' on the switch then finds Cnom already at or above the low minimum and keeps
                    ' it.
                    _DataElement.Reinforcement.Cnom = locNeCnomValue
                    cbReinforcement.SelectedIndex = 1

                    _errorProvider.SetError(neCnom, "")

                    OK = True
                Else
                    _errorProvider.SetError(neCnom, String.Format(_cnomText(2), Cnom_B))

                    OK = False
                End If
            Else
                ' Valid values only clear the error mark; Cnom itself is not written here.
                _errorProvider.SetError(neCnom, "")
            End If
        End If

        Return OK
    End Function


    Private Sub WindBt_Click(sender As Object, e As EventArgs) Handles btnWindCalc.Click
        _Language.Load("WindWizard")

        Dim w = New WindWizard()

        ' Lets the WPF window receive keyboard input while hosted from this WinForms form.
        ElementHost.EnableModelessKeyboardInterop(w)


        ' Making this form the owner keeps the wizard above it.
        Dim helper As New WindowInteropHelper(w) With {
                .Owner = Handle
            }

        ' Every geometry case supplies the balustrade height h for the wizard.
        Dim BH As Double = 0.0
        Select Case GeoCase
            Case 1
                ' Geometry lengths are divided by 100 for every value passed to the wizard.
                BH = CType(_DataElement.GeoValue, GeoValueCase1).h / 100.0
            Case 7
                BH = CType(_DataElement.GeoValue, GeoValueCase7).h / 100.0
            Case Else
                BH = CType(_DataElement.GeoValue, IGeoValue).h / 100.0
        End Select

        ' A previous wizard result, if any, is handed back so the wizard opens with it.
        If _DataElement.Wind.CalculationWind1991 IsNot Nothing Then _
            w.WindLoad = _DataElement.Wind.CalculationWind1991

        w.InitForFreiStehende(_DataElement.GeoValue.l / 100.0, BH, 100.0, 2.5, _DataElement.Wind.FreeStanding)
        ' Length and height come from the form's geometry, so the wizard may not change them.
        w.BLEdit.IsEnabled = False
        w.BHEdit.IsEnabled = False
        w.ShowDialog()

        If w.DialogResult = True Then
            ' Switching to index 1 shows the direct-entry panel through
            ' cbWindInput_SelectedIndexChanged.
            cbWindInput.SelectedIndex = 1

            If w.IsFreiStehend Then
                Dim dz As Double = 0.0
                Dim L As Double = _DataElement.GeoValue.l
                Dim c As Double = 1.0 'Für Träger auf 2 Stützen

                Dim l1 As Double = _DataElement.GeoValue.l / 100.0
                Dim lGL As Double = _DataElement.GeoValue.lLeft / 100.0
                Dim lGR As Double = _DataElement.GeoValue.lRight / 100.0
                Dim ll As Double = l1 - lGL - lGR

                L = L / 100.0

                ' Example: l = 500 with lLeft = lRight = 0 gives l1 = L = 5 and ll = 5, so Md =
                ' max(5 * 2.5 / 5, 5 * 2.5 / 5) = 2.5. A wizard ek of 2.5 makes all four ratios
                ' 0.5, so Buc = 0.5.
                Dim Md As Double = Math.Max(L * c * (l1 - dz - L / 2 - lGR) / ll, L * c * (dz + L / 2 - lGL) / ll)

                Dim ek = w.ekres
                Dim W_krag = w.Wkres

                Dim Mbuc As Double = Math.Max((l1 - ek - lGL) / ll, (ek - lGR) / ll)
                Dim Md2 As Double = Math.Max((l1 - ek - lGR) / ll, (ek - lGL) / ll)
                ' Buc is the largest of the four span ratios, two from each pair.
                Dim Buc = Math.Max(Mbuc, Md2)

                ' Wkres is scaled by Buc and divided by BH * Md. Continuing the example with BH =
                ' 1: Wd = Wkres * 0.5 / 2.5 = 0.2 * Wkres.
                neWd.Value = (w.Wkres * Buc / (BH * Md)).ToString("N3")
            Else
                neWd.Value = w.CalculatedWd
            End If

            ' The first character of CalculatedWs is dropped before it is shown.
            neWs.Value = w.CalculatedWs.Substring(1)

            ' The wizard result and the free-standing flag are kept so that the next wizard run
            ' starts from them.
            _DataElement.Wind.CalculationWind1991 = w.WindLoad
            _DataElement.Wind.FreeStanding = w.WindLoad.IsFreiStehend
        End If

        ' Runs whether or not the wizard was confirmed.
        _Language.Clear()
    End Sub


    Private Sub DataGridLineLoads_CellFormatting(ByVal sender As Object,
                                                 ByVal e As DataGridViewCellFormattingEventArgs) _
        Handles DataGridLineLoads.CellFormatting
        'Hintergrundfarbe Zelle Lavendler wenn nicht änderbar

        If (e.RowIndex = 0 And e.ColumnIndex = 2 Or
            e.RowIndex = 0 And e.ColumnIndex = 1 Or
            e.RowIndex = 1 And e.ColumnIndex = 2 Or
            e.RowIndex = 1 And e.ColumnIndex = 1 Or
            e.RowIndex = 2 And e.ColumnIndex = 2 Or
            e.RowIndex = 2 And e.ColumnIndex = 1) Then

            ' These are the same cells locked in CellBeginEdit. The colour is applied even while
            ' BRAPlus is active and the cells can be edited.
            e.CellStyle.BackColor = Color.Lavender
        End If
    End Sub

    Public Delegate Sub ChangedVisibleEventHandler(ByVal sender As Object,
                                                   ByVal Visible As Boolean)


    Public Delegate Sub NormChangedEventHandler(ByVal sender As Object,
                                                ByVal e As EventArgs)


    Public Delegate Sub GeoCaseChangedEventHandler(ByVal sender As Object,
                                                   ByVal e As EventArgs)


    ''' <summary>
    ''' Handlers of this type receive only the message text, with no sender.
    ''' </summary>
    Public Delegate Sub statusbarmessageEventHandler(ByVal text As String)
End Class
