' Moves values in both directions between the input form's controls and the element being edited,
' `_DataElement`, and builds the grid styles for its line-load table. `RefreshValues` (with
' `RefreshGeoValues`) copies the current control contents into the element. `RestoreData` swaps in
' a clone of another element and fills the controls back from it. The element's `Locked` flag
' separates the two directions: both refresh methods return at once while it is set, and
' `RestoreData` sets it for the whole time controls are being filled. In both directions `GeoCase`
' chooses which `GeoValueCaseN` type the geometry is cast to and how the numbered `neGeo_N`
' controls map onto its fields, so the two mappings must stay identical.
Imports SellaVia
Imports SellaVia.Data
Imports ViewGraphic

Partial Public Class frmInput
    Inherits System.Windows.Forms.Form
    Implements IViewClickHandle
    Implements IDataSelectedElementHandling

#Region "Table 'DataGrid'"

    ''' <summary>
    ''' Builds a grid table style for the line-load table with four fixed columns: a read-only
    ''' Comment column, then Vg, Vq and eV. It differs from DataCreateTableStyle only in the final
    ''' ReadOnly = True, which makes the whole style non-editable even though the three value
    ''' columns are not individually read-only.
    ''' </summary>
    Private Sub DataCreateTableStylePre()
        '***********************************************************
        '* Create TableStyle 
        '***********************************************************
        '
        '*** Tabellen-Eigenschaften 
        Dim TableStylePre As DataGridTableStyle = New DataGridTableStyle With {
            .MappingName = _DataElement.LineLoads.GetType().ToString.Replace("BRA.", ""),
            .RowHeadersVisible = False,
            .GridLineColor = System.Drawing.Color.RoyalBlue,
            .HeaderBackColor = System.Drawing.Color.RoyalBlue,
            .HeaderForeColor = System.Drawing.Color.White
        }
        ' One variable is reused for each column; every new DataGridTextBoxColumn gets its
        ' handlers and is added to the style before the variable is overwritten.
        Dim TextCol As DataGridTextBoxColumn
        '
        '*** Leercolumn
        TextCol = New DataGridTextBoxColumn With {
            .MappingName = "Comment",
            .HeaderText = "",
            .Width = 75,
            .ReadOnly = True,
            .Alignment = HorizontalAlignment.Center
        }
        ' Columns are added in display order, so the Comment column always sits leftmost.
        TableStylePre.GridColumnStyles.Add(TextCol)
        '
        '*** Gewicht Vg
        TextCol = New DataGridTextBoxColumn With {
            .MappingName = "Vg",
            .HeaderText = "g [kN/m]", .Format = "0.00",
            .Width = 75,
            .Alignment = HorizontalAlignment.Center
        }
        ' The same four handlers go on each editable column's hosted TextBox: TextChanged and
        ' Validated mark the graphic as modified, KeyDown handles F9 formula evaluation, and
        ' KeyPress normalises the decimal separator.
        AddHandler TextCol.TextBox.TextChanged, AddressOf ColumnTextBox_TextChanged
        AddHandler TextCol.TextBox.KeyDown, AddressOf ColumnTextBox_KeyDown
        AddHandler TextCol.TextBox.KeyPress, AddressOf ColumnTextBox_KeyPress
        AddHandler TextCol.TextBox.Validated, AddressOf ColumnTextBox_Validated
        TableStylePre.GridColumnStyles.Add(TextCol)
        '
        '*** Nutzlast VQ
        TextCol = New DataGridTextBoxColumn With {
            .MappingName = "Vq",
            .HeaderText = "q [kN/m]", .Format = "0.00",
            .Width = 75,
            .Alignment = HorizontalAlignment.Center
        }
        AddHandler TextCol.TextBox.TextChanged, AddressOf ColumnTextBox_TextChanged
        AddHandler TextCol.TextBox.KeyDown, AddressOf ColumnTextBox_KeyDown
        AddHandler TextCol.TextBox.KeyPress, AddressOf ColumnTextBox_KeyPress
        AddHandler TextCol.TextBox.Validated, AddressOf ColumnTextBox_Validated
        TableStylePre.GridColumnStyles.Add(TextCol)
        '
        '*** Exzentrizität der Last
        TextCol = New DataGridTextBoxColumn With {
            .MappingName = "eV",
            .HeaderText = "e [cm]", .Format = "0.0",
            .Width = 75,
            .Alignment = HorizontalAlignment.Center
        }
        AddHandler TextCol.TextBox.TextChanged, AddressOf ColumnTextBox_TextChanged
        AddHandler TextCol.TextBox.KeyDown, AddressOf ColumnTextBox_KeyDown
        AddHandler TextCol.TextBox.KeyPress, AddressOf ColumnTextBox_KeyPress
        AddHandler TextCol.TextBox.Validated, AddressOf ColumnTextBox_Validated
        ' Only the eccentricity column's editor gets the load-position context menu; the Vg and Vq
        ' editors keep the TextBox default.
        TextCol.TextBox.ContextMenu = ContextMenuLoadPosition
        TableStylePre.GridColumnStyles.Add(TextCol)
        '
        TableStylePre.ReadOnly = True
    End Sub

    ''' <summary>
    ''' Builds the editable variant of the line-load table style: the same columns, formats and
    ''' handlers as DataCreateTableStylePre, but without setting the style ReadOnly. Changes to
    ''' columns or handlers must be made in both methods to keep the two tables consistent.
    ''' </summary>
    Private Sub DataCreateTableStyle()
        '***********************************************************
        '* Create TableStyle for table in dialog
        '*
        '***********************************************************
        '
        '*** Tabellen-Eigenschaften
        Dim TableStyle As DataGridTableStyle = New DataGridTableStyle With {
            .MappingName = _DataElement.LineLoads.GetType().ToString.Replace("BRA.", ""),
            .RowHeadersVisible = False,
            .GridLineColor = System.Drawing.Color.RoyalBlue,
            .HeaderBackColor = System.Drawing.Color.RoyalBlue,
            .HeaderForeColor = System.Drawing.Color.White
            }
        Dim TextCol As DataGridTextBoxColumn
        '
        '*** Leercolumn
        TextCol = New DataGridTextBoxColumn With {
            .MappingName = "Comment",
            .HeaderText = "",
            .Width = 75,
            .ReadOnly = True,
            .Alignment = HorizontalAlignment.Center
        }
        TableStyle.GridColumnStyles.Add(TextCol)
        '
        '*** Gewicht Vg
        TextCol = New DataGridTextBoxColumn With {
            .MappingName = "Vg",
            .HeaderText = "g [kN/m]", .Format = "0.00",
            .Width = 75,
            .Alignment = HorizontalAlignment.Center
        }
        ' The Vg, Vq and eV editors share the form-level handlers, so each handler works on the
        ' sender cast to TextBox rather than on a specific column.
        AddHandler TextCol.TextBox.TextChanged, AddressOf ColumnTextBox_TextChanged
        AddHandler TextCol.TextBox.KeyDown, AddressOf ColumnTextBox_KeyDown
        AddHandler TextCol.TextBox.KeyPress, AddressOf ColumnTextBox_KeyPress
        AddHandler TextCol.TextBox.Validated, AddressOf ColumnTextBox_Validated
        TableStyle.GridColumnStyles.Add(TextCol)
        '
        '*** Nutzlast VQ
        TextCol = New DataGridTextBoxColumn With {
            .MappingName = "Vq",
            .HeaderText = "q [kN/m]", .Format = "0.00",
            .Width = 75,
            .Alignment = HorizontalAlignment.Center
        }
        AddHandler TextCol.TextBox.TextChanged, AddressOf ColumnTextBox_TextChanged
        AddHandler TextCol.TextBox.KeyDown, AddressOf ColumnTextBox_KeyDown
        AddHandler TextCol.TextBox.KeyPress, AddressOf ColumnTextBox_KeyPress
        AddHandler TextCol.TextBox.Validated, AddressOf ColumnTextBox_Validated
        TableStyle.GridColumnStyles.Add(TextCol)
        '
        '*** Exzentrizität der Lasten
        TextCol = New DataGridTextBoxColumn With {
            .MappingName = "eV",
            .HeaderText = "e [cm]", .Format = "0.0",
            .Width = 75,
            .Alignment = HorizontalAlignment.Center
        }
        AddHandler TextCol.TextBox.TextChanged, AddressOf ColumnTextBox_TextChanged
        AddHandler TextCol.TextBox.KeyDown, AddressOf ColumnTextBox_KeyDown
        AddHandler TextCol.TextBox.KeyPress, AddressOf ColumnTextBox_KeyPress
        AddHandler TextCol.TextBox.Validated, AddressOf ColumnTextBox_Validated
        ' As in the read-only style, only the eV column editor carries ContextMenuLoadPosition.
        TextCol.TextBox.ContextMenu = ContextMenuLoadPosition
        TableStyle.GridColumnStyles.Add(TextCol)
        '
        '****************************************************
    End Sub

    ''' <summary>
    ''' Runs on every text change in a cell editor, so the graphic is flagged as modified per
    ''' keystroke, not only when the cell is left.
    ''' </summary>
    Private Sub ColumnTextBox_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        _Graphic.Modify()
    End Sub
    ''' <summary>
    ''' Also flags the graphic after validation, which covers values committed without a further
    ''' text change.
    ''' </summary>
    Private Sub ColumnTextBox_Validated(ByVal sender As System.Object, ByVal e As System.EventArgs)
        _Graphic.Modify()
    End Sub
    ''' <summary>
    ''' Replaces whichever of comma or period is not the culture's decimal separator with the one
    ''' that is. Example: with _NumberDecimalSeparator "," and "12" in the box, typing "." is
    ''' suppressed and "," is appended, giving "12,".
    ''' </summary>
    Private Sub ColumnTextBox_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        ' 44 and 46 are the ASCII codes of comma and period; all other keys pass through
        ' untouched.
        Select Case Asc(e.KeyChar)
            Case 44, 46
                ' When the typed character already is the separator, Handled stays False and the
                ' TextBox inserts it normally at the caret.
                If e.KeyChar <> _NumberDecimalSeparator Then
                    e.Handled = True
                    ' AppendText always adds the separator at the end of the text, not at the
                    ' caret position.
                    DirectCast(sender, TextBox).AppendText(_NumberDecimalSeparator)
                End If
        End Select
    End Sub
    ''' <summary>
    ''' Extra editing keys for the grid cells: F9 replaces the cell text by the parser's result for
    ''' that text.
    ''' </summary>
    Private Sub ColumnTextBox_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        Select Case e.KeyValue
            ' F1 has an empty branch, so it has no effect here and the Select simply ends.
            Case Keys.F1
            ' The text is handed to the shared ADFormularParser.Obj instance as its formula, and
            ' Result is read back from the same instance straight away.
            Case Keys.F9
                With ADFormularParser.Obj
                    .Formular = DirectCast(sender, TextBox).Text
                    ' The cell text is overwritten with the result's default ToString form, so the
                    ' column's "0.00" or "0.0" format is not applied here.
                    DirectCast(sender, TextBox).Text = .Result.ToString
                    ' Places the caret after the new text so further typing appends to the result.
                    DirectCast(sender, TextBox).SelectionStart = DirectCast(sender, TextBox).Text.Length
                End With
        End Select
    End Sub

#End Region

#Region "Refresh Values"
    ''' <summary>
    ''' Copies the geometry controls into _DataElement.GeoValue. It is called from RefreshValues,
    ''' but it guards on Locked itself, so it is also safe to call directly.
    ''' </summary>
    Private Sub RefreshGeoValues()
        ' While RestoreData is filling the controls, Locked is set, so the half-filled controls
        ' are not written back.
        If _DataElement.Locked Then Exit Sub
        '
        With _DataElement
            '*** geometric data
            .GeoValue.l = neL.Value
            .GeoValue.lleft = neLleft.Value
            .GeoValue.lright = neLright.Value
            ' The span list is rebuilt on every refresh, so it holds exactly one or two entries
            ' afterwards.
            .GeoValue.lSpan.Clear()
            Dim lSpan As Double = neLSpan.Value
            ' A span below 0.01 is treated as "no split": the single span is the clear length l
            ' minus both overhangs. Example: l = 10, lleft = 1, lright = 1, lSpan = 0 gives [8].
            If lSpan < 0.01 Then
                .GeoValue.lSpan.Add(.GeoValue.l - .GeoValue.lleft - .GeoValue.lright)
            Else
                .GeoValue.lSpan.Add(lSpan)
                ' Two spans: the entered span and the remainder. Example: l = 10, lleft = 1,
                ' lright = 1, lSpan = 3 gives [3, 5]. No check keeps the remainder positive.
                .GeoValue.lSpan.Add(.GeoValue.l - .GeoValue.lleft - .GeoValue.lright - lSpan)
            End If
            .GeoValue.DistancePressuresupport = neDistancePressuresupport.Value
            '
            '*** geometric data
            Select Case GeoCase
                ' Each case casts GeoValue to its own case type. DirectCast throws
                ' InvalidCastException if GeoValue is not exactly that type, so GeoCase and the
                ' stored geometry object must agree. If GeoCase matches no case, only the common
                ' fields above are written.
                Case 1
                    ' The neGeo_N controls are positional: neGeo_1 feeds h here, h2 in case 5 and
                    ' h0 in case 9. This mapping must match the one in Restore_GeoValues.
                    With DirectCast(.GeoValue, GeoValueCase1)
                        .h = neGeo_1.Value
                        .d = neGeo_2.Value
                        .hh = neGeo_3.Value
                        .k = neGeo_4.Value
                        .b = neGeo_5.Value
                    End With
                Case 2
                    With DirectCast(.GeoValue, GeoValueCase2)
                        .h = neGeo_1.Value
                        .h0 = neGeo_2.Value
                        .h1 = neGeo_3.Value
                        .d = neGeo_4.Value
                        .hh = neGeo_5.Value
                        .k = neGeo_6.Value
                        .k1 = neGeo_7.Value
                        .b = neGeo_8.Value
                    End With
                Case 3
                    With DirectCast(.GeoValue, GeoValueCase3)
                        .h = neGeo_1.Value
                        .h0 = neGeo_2.Value
                        .h1 = neGeo_3.Value
                        .h2 = neGeo_4.Value
                        .h3 = neGeo_5.Value
                        .h4 = neGeo_6.Value
                        .d = neGeo_7.Value
                        .hh = neGeo_8.Value
                        .k2 = neGeo_9.Value
                        .k = neGeo_10.Value
                        .k1 = neGeo_11.Value
                        .b = neGeo_12.Value
                    End With
                Case 4
                    With DirectCast(.GeoValue, GeoValueCase4)
                        .h = neGeo_1.Value
                        .h0 = neGeo_2.Value
                        .h1 = neGeo_3.Value
                        .h2 = neGeo_4.Value
                        .h3 = neGeo_5.Value
                        .h4 = neGeo_6.Value
                        .d = neGeo_7.Value
                        .hh = neGeo_8.Value
                        .k2 = neGeo_9.Value
                        .k = neGeo_10.Value
                        .k1 = neGeo_11.Value
                        .b = neGeo_12.Value
                    End With
                ' Case 5 has no h, h0 or h1, so the numbering starts with h2.
                Case 5
                    With DirectCast(.GeoValue, GeoValueCase5)
                        .h2 = neGeo_1.Value
                        .h3 = neGeo_2.Value
                        .h4 = neGeo_3.Value
                        .d = neGeo_4.Value
                        .hh = neGeo_5.Value
                        .k2 = neGeo_6.Value
                        .k = neGeo_7.Value
                        .b = neGeo_8.Value
                    End With
                Case 6
                    With DirectCast(.GeoValue, GeoValueCase6)
                        .h = neGeo_1.Value
                        .h0 = neGeo_2.Value
                        .h1 = neGeo_3.Value
                        .h2 = neGeo_4.Value
                        .h3 = neGeo_5.Value
                        .h4 = neGeo_6.Value
                        .h5 = neGeo_7.Value
                        .h6 = neGeo_8.Value
                        .d = neGeo_9.Value
                        .hh = neGeo_10.Value
                        .k2 = neGeo_11.Value
                        .k3 = neGeo_12.Value
                        .k = neGeo_13.Value
                        .k1 = neGeo_14.Value
                        .b = neGeo_15.Value
                        .k4 = neGeo_16.Value
                        .k5 = neGeo_17.Value
                    End With
                Case 7
                    With DirectCast(.GeoValue, GeoValueCase7)
                        .h = neGeo_1.Value
                        .h0 = neGeo_2.Value
                        .hh = neGeo_3.Value
                        .k = neGeo_4.Value
                        .b = neGeo_5.Value
                    End With
                Case 8
                    With DirectCast(.GeoValue, GeoValueCase8)
                        .h = neGeo_1.Value
                        .h0 = neGeo_2.Value
                        .h2 = neGeo_3.Value
                        .h3 = neGeo_4.Value
                        .h4 = neGeo_5.Value
                        .hh = neGeo_6.Value
                        .k2 = neGeo_7.Value
                        .k = neGeo_8.Value
                        .b = neGeo_9.Value
                    End With
                ' Case 9 writes eight fields and has no b, unlike every other case.
                Case 9
                    With DirectCast(.GeoValue, GeoValueCase9)
                        .h0 = neGeo_1.Value
                        .h2 = neGeo_2.Value
                        .h3 = neGeo_3.Value
                        .h4 = neGeo_4.Value
                        .hh = neGeo_5.Value
                        .k2 = neGeo_6.Value
                        .k1 = neGeo_7.Value
                        .k = neGeo_8.Value
                    End With
            End Select
        End With
        '
    End Sub

    ''' <summary>
    ''' Writes the whole form state into _DataElement: identification fields, geometry through
    ''' RefreshGeoValues, then reinforcement, loads, wind, anchor selection and the OK flag. It
    ''' returns without any change while the element is Locked.
    ''' </summary>
    Public Sub RefreshValues()
        ' This guard also covers RefreshGeoValues, which is called inside and checks the same
        ' flag.
        If _DataElement.Locked Then Exit Sub
        '
        With _DataElement
            '*** Type of design examination
            .TypeDesignExamination = BRAData.Obj.TypeDesignExamination
            '*** Position
            .Position = Me.TextPosition.Text
            '*** Stabbezeichnung Position
            .PosBem = TextPosBem.Text
            '*** number
            .Anzahl = Convert.ToInt32(Anz_NumEdit.Value)
            '
            RefreshGeoValues()
            '
            '*** Reinforcement
            .Reinforcement.Mat = cbReinforcement.SelectedIndex
            ' Reinforcement material is stored as the combo box index, so the element depends on
            ' the order of the combo items; the same holds for every SelectedIndex assignment
            ' below.
            .Reinforcement.Cnom = neCnom.Value
            '
            '*** ConcreteDensity
            .ConcreteDensity = neConcreteDensity.Value
            '
            '*** Loading case Holm
            .HolmLastCase.LoadCase = cbHolm.SelectedIndex
            '*** FlowerDox
            .FlowerBoxLoad.FlowerBox = (cbBlume.SelectedIndex = 0)
            '
            '*** wind
            Select Case Norm
                ' Norm values 0 to 2 share the DIN wind data; the SIA value uses Data_WindSIA. Any
                ' other Norm leaves the wind data untouched. The cast fails if .Wind is not the
                ' type matching Norm.
                Case 0 To 2
                    ' directInput is True only for the second entry of cbWindInput; wd and ws are
                    ' copied whether or not direct input is chosen.
                    With DirectCast(.Wind, Data_WindDIN)
                        .directInput = (cbWindInput.SelectedIndex = 1)
                        .wd = neWd.Value
                        .ws = neWs.Value
                        .WindArea = cbWindDIN_Area.SelectedIndex
                        .HeightOverGround = cbWindDIN_h.SelectedIndex
                    End With
                ' The SIA branch copies the same direct-input values as DIN plus qp0, z, the two
                ' cp values and the ground category index.
                Case Data_Element.eNorm.SIA
                    With DirectCast(.Wind, Data_WindSIA)
                        .directInput = (cbWindInput.SelectedIndex = 1)
                        .wd = neWd.Value
                        .ws = neWs.Value
                        .qp0 = neWindSIA_qp0.Value
                        .z = neWindSIA_z.Value
                        .cp_P = neWindSIA_cpP.Value
                        .cp_S = neWindSIA_cpS.Value
                        .GroundCategory = cbWindSIA_Cat.SelectedIndex
                    End With
            End Select
            ' True only when the first combo entry is selected; FlowerBox above uses the same
            ' first-entry test.
            .LoadCaseCombination.HLoadAndWind = (cbHLoadAndWind.SelectedIndex = 0)
            .DeltaT = neDeltaT.Value
            ' The anchor's Name, Implementation, Type and LengthType are all stored as combo
            ' indices.
            .BRA.Name = cbBRA.SelectedIndex
            .BRA.Implementation = cbImplementation.SelectedIndex
            .BRA.Type = cbType.SelectedIndex
            .BRA.LengthType = cbLengthType.SelectedIndex
            .BRA.SpecialLength = nSpecialLength.Value
            .BRA.CastIntoConcrete = cbCastIntoConcrete.Checked
            ' Tolerance and high-grade reinforcement come from the global BRAData.Obj settings,
            ' not from this form, as TypeDesignExamination does above.
            .BRA.BuiltInTolerance = BRAData.Obj.BuiltInTolerance
            .BRA.HighGradeReinforcement = BRAData.Obj.HighGradeReinforcement
            ' Double anchors are stored only when BRAPlus is active; otherwise False is forced
            ' whatever the check box shows. IIf evaluates both arguments, so the check box is read
            ' in either case.
            .BRA.DoubleAnchors = IIf(BRAPlus.Obj.Active, cbDoubleAnchors.Checked, False)

            '
            If OK Then
                ' OK is stored as an integer flag: 1 for True, 0 for False.
                .reOK = 1
            Else
                .reOK = 0
            End If
            '
        End With
    End Sub

#End Region

#Region "Restore"

    ''' <summary>
    ''' Replaces the edited element with a clone of CurrentElement and refills all controls from it.
    ''' Because the form works on the clone, edits do not reach CurrentElement.
    ''' </summary>
    Public Sub RestoreData(ByVal CurrentElement As Data_Element)
        '
        _DataElement.Dispose()
        ' The previous element has already been disposed, so from here on only the clone is used.
        _DataElement = Nothing
        _DataElement = CurrentElement.Clone
        ' The clone is also published as the specification for new positions, so later new
        ' positions start from these values.
        StructureComponent.SpecificationForNewPosition = _DataElement
        ' Locked makes RefreshValues and RefreshGeoValues return immediately. Any refresh
        ' triggered while controls are being set therefore cannot copy a mix of old and new
        ' control values into the clone.
        _DataElement.Locked = True
        Restore_Values()
        ' Unlocked only after every control is filled, so the next refresh copies a complete,
        ' consistent form state.
        _DataElement.Locked = False

    End Sub


    ''' <summary>
    ''' Writes GeoValue back into the geometry controls, the reverse of RefreshGeoValues. Values are
    ''' assigned as strings from ToString.
    ''' </summary>
    Private Sub Restore_GeoValues()
        '*** Geometrische Daten
        neL.Value = _DataElement.GeoValue.l.ToString
        ' The overhangs are restored directly; the span list is handled separately below, because
        ' it can hold one or two entries.
        neLleft.Value = _DataElement.GeoValue.lleft.ToString
        neLright.Value = _DataElement.GeoValue.lright.ToString

        neDistancePressuresupport.Value = _DataElement.GeoValue.DistancePressuresupport.ToString

        ' Two or more spans mean a split was entered, so the first span is shown. A single span is
        ' shown as "0", which RefreshGeoValues reads back as "no split", so the round trip keeps
        ' the list shape.
        If _DataElement.GeoValue.lSpan.Count > 1 Then
            neLSpan.Value = _DataElement.GeoValue.lSpan(0).ToString
        Else
            ' This branch also covers an empty span list, with no indexing into it.
            neLSpan.Value = "0"
        End If

        '
        '*** Geometrische Daten
        Select Case GeoCase
            ' The case-to-control mapping below has to match RefreshGeoValues field for field, or
            ' a refresh after a restore would move values between fields.
            Case 1
                With DirectCast(_DataElement.GeoValue, GeoValueCase1)
                    neGeo_1.Value = .h.ToString
                    neGeo_2.Value = .d.ToString
                    neGeo_3.Value = .hh.ToString
                    neGeo_4.Value = .k.ToString
                    neGeo_5.Value = .b.ToString
                End With
            Case 2
                With DirectCast(_DataElement.GeoValue, GeoValueCase2)
                    neGeo_1.Value = .h.ToString
                    neGeo_2.Value = .h0.ToString
                    neGeo_3.Value = .h1.ToString
                    neGeo_4.Value = .d.ToString
                    neGeo_5.Value = .hh.ToString
                    neGeo_6.Value = .k.ToString
                    neGeo_7.Value = .k1.ToString
                    neGeo_8.Value = .b.ToString
                End With
            Case 3
                With DirectCast(_DataElement.GeoValue, GeoValueCase3)
                    neGeo_1.Value = .h.ToString
                    neGeo_2.Value = .h0.ToString
                    neGeo_3.Value = .h1.ToString
                    neGeo_4.Value = .h2.ToString
                    neGeo_5.Value = .h3.ToString
                    neGeo_6.Value = .h4.ToString
                    neGeo_7.Value = .d.ToString
                    neGeo_8.Value = .hh.ToString
                    neGeo_9.Value = .k2.ToString
                    neGeo_10.Value = .k.ToString
                    neGeo_11.Value = .k1.ToString
                    neGeo_12.Value = .b.ToString
                End With
            Case 4
                With DirectCast(_DataElement.GeoValue, GeoValueCase4)
                    neGeo_1.Value = .h.ToString
                    neGeo_2.Value = .h0.ToString
                    neGeo_3.Value = .h1.ToString
                    neGeo_4.Value = .h2.ToString
                    neGeo_5.Value = .h3.ToString
                    neGeo_6.Value = .h4.ToString
                    neGeo_7.Value = .d.ToString
                    neGeo_8.Value = .hh.ToString
                    neGeo_9.Value = .k2.ToString
                    neGeo_10.Value = .k.ToString
                    neGeo_11.Value = .k1.ToString
                    neGeo_12.Value = .b.ToString
                End With
            Case 5
                ' As in RefreshGeoValues, case 5 begins with h2 on neGeo_1.
                With DirectCast(_DataElement.GeoValue, GeoValueCase5)
                    neGeo_1.Value = .h2.ToString
                    neGeo_2.Value = .h3.ToString
                    neGeo_3.Value = .h4.ToString
                    neGeo_4.Value = .d.ToString
                    neGeo_5.Value = .hh.ToString
                    neGeo_6.Value = .k2.ToString
                    neGeo_7.Value = .k.ToString
                    neGeo_8.Value = .b.ToString
                End With
            Case 6
                With DirectCast(_DataElement.GeoValue, GeoValueCase6)
                    neGeo_1.Value = .h.ToString
                    neGeo_2.Value = .h0.ToString
                    neGeo_3.Value = .h1.ToString
                    neGeo_4.Value = .h2.ToString
                    neGeo_5.Value = .h3.ToString
                    neGeo_6.Value = .h4.ToString
                    neGeo_7.Value = .h5.ToString
                    neGeo_8.Value = .h6.ToString
                    neGeo_9.Value = .d.ToString
                    neGeo_10.Value = .hh.ToString
                    neGeo_11.Value = .k2.ToString
                    neGeo_12.Value = .k3.ToString
                    neGeo_13.Value = .k.ToString
                    neGeo_14.Value = .k1.ToString
                    neGeo_15.Value = .b.ToString
                    neGeo_16.Value = .k4.ToString
                    neGeo_17.Value = .k5.ToString
                End With
            Case 7
                With DirectCast(_DataElement.GeoValue, GeoValueCase7)
                    neGeo_1.Value = .h.ToString
                    neGeo_2.Value = .h0.ToString
                    neGeo_3.Value = .hh.ToString
                    neGeo_4.Value = .k.ToString
                    neGeo_5.Value = .b.ToString
                End With
            Case 8
                With DirectCast(_DataElement.GeoValue, GeoValueCase8)
                    neGeo_1.Value = .h.ToString
                    neGeo_2.Value = .h0.ToString
                    neGeo_3.Value = .h2.ToString
                    neGeo_4.Value = .h3.ToString
                    neGeo_5.Value = .h4.ToString
                    neGeo_6.Value = .hh.ToString
                    neGeo_7.Value = .k2.ToString
                    neGeo_8.Value = .k.ToString
                    neGeo_9.Value = .b.ToString
                End With
            Case 9
                ' Case 9 fills only neGeo_1 to neGeo_8, beginning with h0; it has no b.
                With DirectCast(_DataElement.GeoValue, GeoValueCase9)
                    neGeo_1.Value = .h0.ToString
                    neGeo_2.Value = .h2.ToString
                    neGeo_3.Value = .h3.ToString
                    neGeo_4.Value = .h4.ToString
                    neGeo_5.Value = .hh.ToString
                    neGeo_6.Value = .k2.ToString
                    neGeo_7.Value = .k1.ToString
                    neGeo_8.Value = .k.ToString
                End With
        End Select

    End Sub

#End Region

End Class
