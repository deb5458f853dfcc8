' Drives a WPF dialog that collects wind-load inputs for a vertical wall, either a building wall
' or a freestanding wall, and shows the results as the inputs change. Each input handler writes
' its value into _Wind and then calls RefreshValues. RefreshValues computes results for the chosen
' wall region, copies all inputs into _WindD with region D, and fills a second result column from
' that copy. Window_Loaded fills the controls from _Wind, so values set through WindLoad or
' InitForFreiStehende before loading appear there. After the dialog closes, WindLoad and the
' read-only result properties reflect the last refresh; errors during a refresh are caught and
' shown in the status bar.
Imports System
Imports Microsoft.Win32
Imports System.Windows
Imports System.Windows.Controls
Imports SellaVia
Imports SellaVia.Language
Imports System.IO
Imports WindDIN_EN_1991_1_4_NA.WindOnVerticalWall

''' <summary>
''' Interaktionslogik für WindWizard.xaml
''' </summary>
Partial Public Class WindWizard
    Inherits Window


#Region " Language Items "
    ''' <summary>
    ''' Shared language instance. Each read-only property in this region returns its translation for
    ''' a fixed key and looks it up anew on every access.
    ''' </summary>
    Private WithEvents _Language As SellaVia.Language = SellaVia.Language.Obj
    Public ReadOnly Property Title_WindDlg As String
        Get
            Return _Language.GetString("Title_WindDlg")
        End Get
    End Property

    Public ReadOnly Property Label_Methode As String
        Get
            Return _Language.GetString("Label_Methode")
        End Get
    End Property
    Public ReadOnly Property Label_Windzone As String
        Get
            Return _Language.GetString("Label_Windzone")
        End Get
    End Property

    Public ReadOnly Property Label_Terrain As String
        Get
            Return _Language.GetString("Label_Terrain")
        End Get
    End Property

    Public ReadOnly Property Label_Wallzone As String
        Get
            Return _Language.GetString("Label_Wallzone")
        End Get
    End Property
    Public ReadOnly Property Label_BuildingH As String
        Get
            Return _Language.GetString("Label_BuildingH")
        End Get
    End Property

    Public ReadOnly Property Label_BuildingB As String
        Get
            Return _Language.GetString("Label_BuildingB")
        End Get
    End Property
    Public ReadOnly Property Label_BuildingD As String
        Get
            Return _Language.GetString("Label_BuildingD")
        End Get
    End Property

    Public ReadOnly Property Label_LoadArea As String
        Get
            Return _Language.GetString("Label_LoadArea")
        End Get
    End Property

    Public ReadOnly Property Label_FreiStehend As String
        Get
            Return _Language.GetString("Label_FreiStehend")
        End Get
    End Property

    Public ReadOnly Property Label_HW As String
        Get
            Return _Language.GetString("Label_HW")
        End Get
    End Property
    Public ReadOnly Property Label_XW As String
        Get
            Return _Language.GetString("Label_XW")
        End Get
    End Property
    Public ReadOnly Property Label_BL As String
        Get
            Return _Language.GetString("Label_BL")
        End Get
    End Property
    Public ReadOnly Property Label_BH As String
        Get
            Return _Language.GetString("Label_BH")
        End Get
    End Property
    Public ReadOnly Property Label_Location As String
        Get
            Return _Language.GetString("Label_Location")
        End Get
    End Property
    Public ReadOnly Property Label_TotalL As String
        Get
            Return _Language.GetString("Label_TotalL")
        End Get
    End Property

    ''' <summary>
    ''' Tooltip shown on TLEdit while the total length is shorter than the wall length; see
    ''' TLEdit_TextChanged.
    ''' </summary>
    Public ReadOnly Property ToolTip_TotalL As String
        Get
            Return _Language.GetString("ToolTip_TotalL")
        End Get
    End Property


    Public ReadOnly Property Label_WindSuction As String
        Get
            Return _Language.GetString("Label_WindSuction")
        End Get
    End Property
    Public ReadOnly Property Label_WindPressure As String
        Get
            Return _Language.GetString("Label_WindPressure")
        End Get
    End Property

    Public ReadOnly Property Label_Cancel As String
        Get
            Return _Language.GetString("Label_Cancel")
        End Get
    End Property

    Public ReadOnly Property Label_Apply As String
        Get
            Return _Language.GetString("Label_Apply")
        End Get
    End Property

#End Region

#Region "Properties"

    ''' <summary>
    ''' Holds the user's inputs for the wall region picked in the combo box; it is the object
    ''' exposed through WindLoad.
    ''' </summary>
    Private _Wind As New WindDIN_EN_1991_1_4_NA.WindOnVerticalWall
    ''' <summary>
    ''' Mirror of _Wind with the wall region forced to D. RefreshValues overwrites all its inputs on
    ''' every pass, so its results match _Wind only after a refresh.
    ''' </summary>
    Private _WindD As New WindDIN_EN_1991_1_4_NA.WindOnVerticalWall

    ''' <summary>
    ''' Replacing the object after the window has loaded does not update the controls, since only
    ''' Window_Loaded copies _Wind into them.
    ''' </summary>
    Public Property WindLoad As WindDIN_EN_1991_1_4_NA.WindOnVerticalWall
        Get
            Return _Wind
        End Get
        Set(value As WindDIN_EN_1991_1_4_NA.WindOnVerticalWall)
            _Wind = value
        End Set
    End Property

    Public ReadOnly Property CalculatedWd As String
        Get
            Dim somedistance As SellaVia.Measurement.Linear
            somedistance = SellaVia.Measurement.Linear.Create(Convert.ToDouble(hNumericUpDown.Text), SellaVia.Measurement.Linear.m)
            Return String.Format("{0:0.###}", _WindD.WeCalculation(somedistance, Measurement.Distributedload.kN_m2))
        End Get
    End Property

    ''' <summary>
    ''' Same as CalculatedWd but taken from _Wind, so it gives we for the region the user chose.
    ''' </summary>
    Public ReadOnly Property CalculatedWs As String
        Get
            Dim somedistance As SellaVia.Measurement.Linear
            somedistance = Measurement.Linear.Create(Convert.ToDouble(hNumericUpDown.Text), Measurement.Linear.m)
            Return String.Format("{0:0.###}", _Wind.WeCalculation(somedistance, Measurement.Distributedload.kN_m2))
        End Get
    End Property

    ''' <summary>
    ''' Read from _WindD, which copies the flag from _Wind on each refresh.
    ''' </summary>
    Public ReadOnly Property IsFreiStehend As Boolean
        Get
            Return _WindD.IsFreiStehend
        End Get
    End Property

    ''' <summary>
    ''' Resulting force in kN for the freestanding case, taken from the region-D copy. It is only
    ''' current after RefreshValues has run with the latest inputs.
    ''' </summary>
    Public ReadOnly Property Wkres As Double
        Get
            Return _WindD.Wkres(Measurement.Pointload.kN)
        End Get
    End Property

    ''' <summary>
    ''' Eccentricity of that resultant in metres, also taken from _WindD.
    ''' </summary>
    Public ReadOnly Property ekres As Double
        Get
            Return _WindD.ekres(Measurement.Linear.m)
        End Get
    End Property


#End Region

#Region "Methods for Freistehende Wall"

    ''' <summary>
    ''' Sets up _Wind as a freestanding wall of length bl and height bh at the start of the wall
    ''' line, spanning 0 to bl with a total length of bl. This is the same layout as location 0 in
    ''' LocationComboBox_SelectionChanged, and it must be called before the window loads for the
    ''' edit boxes to show these values.
    ''' </summary>
    Public Sub InitForFreiStehende(bl As Double, bh As Double, xw As Double, hw As Double, isFrei As Boolean)
        _Wind.wh(Measurement.Linear.m) = bh
        _Wind.wl(Measurement.Linear.m) = bl
        _Wind.x_w(Measurement.Linear.m) = xw
        _Wind.h_w(Measurement.Linear.m) = hw
        _Wind.IsFreiStehend = isFrei
        _Wind.totalLength(Measurement.Linear.m) = bl
        _Wind.startX(Measurement.Linear.m) = 0
        _Wind.endX(Measurement.Linear.m) = bl

    End Sub

    ''' <summary>
    ''' Recomputes every result label from _Wind and its region-D copy. It writes only to labels and
    ''' the status bar; setting input text here would raise the TextChanged handlers, which call
    ''' back into this method.
    ''' </summary>
    Private Sub RefreshValues()

        Try


            ' A freestanding wall's load area is its own face and replaces whatever was typed in
            ' the load-area box; for example, wh 2 m by wl 5 m gives A = 10 m².
            If (_Wind.IsFreiStehend) Then
                _Wind.A(Measurement.Surface.m2) = _Wind.wh(Measurement.Linear.m) * _Wind.wl(Measurement.Linear.m)
            End If

            ' cpe of the chosen region, shown with up to five decimals.
            cpeLabel.Content = _Wind.cpe.ToString("0.#####")

            ' The height is parsed from the text box on every refresh; non-numeric text throws
            ' here and ends in the catch below.
            Dim somedistance As SellaVia.Measurement.Linear
            somedistance = SellaVia.Measurement.
                Linear.Create(Convert.ToDouble(hNumericUpDown.Text),
                              Measurement.Linear.m)
            qzLabel.Content = String.Format("{0:0.###} kN/m²", _Wind.QzCalculation(somedistance, Measurement.Distributedload.kN_m2))
            weLabel.Content = String.Format("{0:0.###} kN/m²", _Wind.WeCalculation(somedistance, Measurement.Distributedload.kN_m2))

            'Input Daten übertragen

            _WindD.GeneralRuleGroundCategory = _Wind.GeneralRuleGroundCategory
            ' Copies the inputs from _Wind to _WindD with the wall region fixed to D. Any new
            ' input added to _Wind must also be copied here, or the second column will use a stale
            ' value.
            _WindD.WindZone = _Wind.WindZone
            _WindD.WallRegion = WallRegionType.D
            _WindD.h(Measurement.Linear.m) = _Wind.h(Measurement.Linear.m)
            _WindD.b(Measurement.Linear.m) = _Wind.b(Measurement.Linear.m)
            _WindD.d(Measurement.Linear.m) = _Wind.d(Measurement.Linear.m)
            _WindD.wh(Measurement.Linear.m) = _Wind.wh(Measurement.Linear.m)
            _WindD.wl(Measurement.Linear.m) = _Wind.wl(Measurement.Linear.m)

            ' Span and total length of the freestanding wall, as set by the location choice.
            _WindD.startX(Measurement.Linear.m) = _Wind.startX(Measurement.Linear.m)
            _WindD.endX(Measurement.Linear.m) = _Wind.endX(Measurement.Linear.m)
            _WindD.totalLength(Measurement.Linear.m) = _Wind.totalLength(Measurement.Linear.m)

            _WindD.x_w(Measurement.Linear.m) = _Wind.x_w(Measurement.Linear.m)
            _WindD.h_w(Measurement.Linear.m) = _Wind.h_w(Measurement.Linear.m)
            _WindD.A(Measurement.Surface.m2) = _Wind.A(Measurement.Surface.m2)


            ' In the freestanding case the second column's labels change meaning (see
            ' chkFrei_Checked): the cpe label shows ek,res in m and the we label shows Wk,res in
            ' kN.
            If ((_Wind.IsFreiStehend)) Then
                _WindD.IsFreiStehend = True
                qzLabeld.Content = String.Format("{0:0.###} kN/m²", _WindD.QzCalculation(somedistance, Measurement.Distributedload.kN_m2))

                weLabeld.Content = String.Format("{0:0.###} kN", _WindD.WkresCalculation(somedistance, Measurement.Pointload.kN))
                cpeLabeld.Content = String.Format("{0:0.###} m", _WindD.ekres(Measurement.Linear.m))
            Else
                ' Otherwise region D shows cpe, qz and we in the same units as the first column.
                _WindD.IsFreiStehend = False
                cpeLabeld.Content = _WindD.cpe.ToString("0.#####")
                qzLabeld.Content = String.Format("{0:0.###} kN/m²", _WindD.QzCalculation(somedistance, Measurement.Distributedload.kN_m2))

                weLabeld.Content = String.Format("{0:0.###} kN/m²", _WindD.WeCalculation(somedistance, Measurement.Distributedload.kN_m2))
            End If


            ' A successful refresh clears any earlier error message.
            StatusBarMessageItem.Content = ""

            PrintToolStripMenuItem.Visibility = Windows.Visibility.Hidden

        Catch ex As Exception

            ShowExceptionInStatusbar(ex)
        End Try

    End Sub

    ''' <summary>
    ''' Clears only the first column's result labels; the second column keeps its last values while
    ''' the message is shown.
    ''' </summary>
    Private Sub ShowExceptionInStatusbar(ByRef ex As Exception)
        cpeLabel.Content = ""
        qzLabel.Content = ""
        weLabel.Content = ""

        StatusBarMessageItem.Content = ex.Message

        PrintToolStripMenuItem.Visibility = Windows.Visibility.Hidden
    End Sub
#End Region


#Region "Eventhandlers"

    ''' <summary>
    ''' Stores the chosen zone and reshapes the ground-category list, which Window_Loaded fills in
    ''' the order III, I, II. Changing the ground combo's selected index here raises its selection
    ''' change as well.
    ''' </summary>
    Private Sub WindZoneComboBox_SelectionChanged(ByVal sender As System.Object, ByVal e As System.Windows.Controls.SelectionChangedEventArgs)
        _Wind.WindZone = WindZoneComboBox.SelectedItem
        ' Zone Null keeps and selects only the first entry, III.
        If (_Wind.WindZone = WindZoneType.Null) Then
            GroundComboBox.SelectedIndex = 0
            While (GroundComboBox.Items.Count > 1)
                GroundComboBox.Items.RemoveAt(GroundComboBox.Items.Count - 1)
            End While
        End If

        ' Zones First and Second keep at most two entries. A third entry is removed, with the
        ' selection moved to the first entry if it was on the third. II is added back when only
        ' one entry is left, so [III] coming from zone Null becomes [III, II].
        If ((_Wind.WindZone = WindZoneType.First) Or (_Wind.WindZone = WindZoneType.Second)) Then
            If (GroundComboBox.Items.Count > 2) Then
                If (GroundComboBox.SelectedIndex = 2) Then
                    GroundComboBox.SelectedIndex = 0
                End If
                GroundComboBox.Items.RemoveAt(2)
            End If
            If (GroundComboBox.Items.Count < 2) Then
                GroundComboBox.Items.Add(GeneralRuleGroundCategoryType.II)
            End If
        End If

        If (_Wind.WindZone = WindZoneType.Third) Then
            Dim selected As Integer = GroundComboBox.SelectedIndex
            If Not GroundComboBox.Items.Contains(GeneralRuleGroundCategoryType.II) Then
                GroundComboBox.Items.Add(GeneralRuleGroundCategoryType.II)
            End If
            If Not GroundComboBox.Items.Contains(GeneralRuleGroundCategoryType.I) Then
                GroundComboBox.Items.Add(GeneralRuleGroundCategoryType.I)
            End If
            GroundComboBox.SelectedIndex = selected
        End If
        RefreshValues()
    End Sub

    Private Sub GroundComboBox_SelectionChanged(ByVal sender As System.Object, ByVal e As System.Windows.Controls.SelectionChangedEventArgs)

        _Wind.GeneralRuleGroundCategory = GroundComboBox.SelectedItem
        If (((_Wind.WindZone = WindZoneType.Third) And (_Wind.GeneralRuleGroundCategory = GeneralRuleGroundCategoryType.I)) And (_Wind.h(Measurement.Linear.m) > 10)) Then
            System.Windows.Forms.MessageBox.Show(_Language.GetString("BuildingGT10m"), "BRA", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
            hNumericUpDown.Text = "10"
        End If
        RefreshValues()
    End Sub

    ''' <summary>
    ''' The chosen region affects only _Wind; _WindD stays at D.
    ''' </summary>
    Private Sub WallRegionComboBox_SelectionChanged(ByVal sender As System.Object, ByVal e As System.Windows.Controls.SelectionChangedEventArgs)
        _Wind.WallRegion = WallRegionComboBox.SelectedItem
        RefreshValues()

    End Sub


    ''' <summary>
    ''' Fills the combo boxes and edit boxes from _Wind. Setting a SelectedIndex, Text or IsChecked
    ''' raises that control's change event, so attached handlers run during loading and write values
    ''' back into _Wind. Each list is filled before its index is set.
    ''' </summary>
    Private Sub Window_Loaded(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs)


        GroundComboBox.Items.Add(GeneralRuleGroundCategoryType.III)

        GroundComboBox.Items.Add(GeneralRuleGroundCategoryType.I)
        GroundComboBox.Items.Add(GeneralRuleGroundCategoryType.II)
        ' The enum value is used directly as the list position, so the order of the items above
        ' has to match the numeric values of GeneralRuleGroundCategoryType.
        GroundComboBox.SelectedIndex = _Wind.GeneralRuleGroundCategory

        WindZoneComboBox.Items.Add(WindZoneType.Null)
        WindZoneComboBox.Items.Add(WindZoneType.First)
        WindZoneComboBox.Items.Add(WindZoneType.Second)
        WindZoneComboBox.Items.Add(WindZoneType.Third)
        ' The same applies to the zone: the list order Null, First, Second, Third is indexed by
        ' the WindZone value.
        WindZoneComboBox.SelectedIndex = _Wind.WindZone

        WallRegionComboBox.Items.Add(WallRegionType.A)
        WallRegionComboBox.Items.Add(WallRegionType.B)
        WallRegionComboBox.Items.Add(WallRegionType.C)
        WallRegionComboBox.Items.Add(WallRegionType.E)

        ' The list has no entry for D, so any region value above 2 selects the fourth entry, E.
        If (_Wind.WallRegion > 2) Then
            WallRegionComboBox.SelectedIndex = 3
        Else
            WallRegionComboBox.SelectedIndex = _Wind.WallRegion
        End If

        hNumericUpDown.Text = _Wind.h(Measurement.Linear.m).ToString("N2")
        bNumericUpDown.Text = _Wind.b(Measurement.Linear.m).ToString("N2")
        dNumericUpDown.Text = _Wind.d(Measurement.Linear.m).ToString("N2")
        LoadAreaNumericUpDown.Text = _Wind.A(Measurement.Surface.m2).ToString("N2")

        ' Freistehende Wand
        BLEdit.Text = _Wind.wl(Measurement.Linear.m).ToString("N2")
        BHEdit.Text = _Wind.wh(Measurement.Linear.m).ToString("N2")
        XWEdit.Text = _Wind.x_w(Measurement.Linear.m).ToString("N2")
        HWEdit.Text = _Wind.h_w(Measurement.Linear.m).ToString("N2")
        TLEdit.Text = _Wind.totalLength(Measurement.Linear.m).ToString("N2")

        ' Checked or Unchecked is raised only when this changes the box's current state; the block
        ' below sets the same layout directly either way.
        chkFrei.IsChecked = _Wind.IsFreiStehend

        ' Freestanding layout: the second column is relabelled ek,res and Wk,res, and the
        ' wall-size boxes and location choice are shown. Unlike chkFrei_Checked, the total-length
        ' box is shown here regardless of location.
        If (_Wind.IsFreiStehend) Then
            label10d.Content = "ek,res ="
            label14d.Content = "Wk,res ="

            labe20.Visibility = Windows.Visibility.Visible
            labe21.Visibility = Windows.Visibility.Visible
            labe22.Visibility = Windows.Visibility.Collapsed
            labe23.Visibility = Windows.Visibility.Collapsed

            BLEdit.Visibility = Windows.Visibility.Visible
            BHEdit.Visibility = Windows.Visibility.Visible
            XWEdit.Visibility = Windows.Visibility.Collapsed
            HWEdit.Visibility = Windows.Visibility.Collapsed

            labe24.Visibility = Windows.Visibility.Visible
            labe25.Visibility = Windows.Visibility.Visible

            LocationComboBox.Visibility = Windows.Visibility.Visible
            TLEdit.Visibility = Windows.Visibility.Visible
        Else
            label10d.Content = "cpe ="
            label14d.Content = "we ="

            labe20.Visibility = Windows.Visibility.Collapsed
            labe21.Visibility = Windows.Visibility.Collapsed
            labe22.Visibility = Windows.Visibility.Collapsed
            labe23.Visibility = Windows.Visibility.Collapsed

            BLEdit.Visibility = Windows.Visibility.Collapsed
            BHEdit.Visibility = Windows.Visibility.Collapsed
            XWEdit.Visibility = Windows.Visibility.Collapsed
            HWEdit.Visibility = Windows.Visibility.Collapsed

            labe24.Visibility = Windows.Visibility.Collapsed
            labe25.Visibility = Windows.Visibility.Collapsed

            LocationComboBox.Visibility = Windows.Visibility.Collapsed
            TLEdit.Visibility = Windows.Visibility.Collapsed
        End If


        'Lokation der Trennwand
        LocationComboBox.Items.Add(_Language.GetString("cbSlabLocation_1"))
        ' Index 0 corresponds to case 0 in LocationComboBox_SelectionChanged: the wall starts at 0
        ' and the total length equals the wall length.
        LocationComboBox.Items.Add(_Language.GetString("cbSlabLocation_2"))
        LocationComboBox.Items.Add(_Language.GetString("cbSlabLocation_3"))
        LocationComboBox.Items.Add(_Language.GetString("cbSlabLocation_4"))
        LocationComboBox.Items.Add(_Language.GetString("cbSlabLocation_5"))

        LocationComboBox.SelectedIndex = 0

        ' Final refresh so the result labels reflect all loaded values even if no handler ran.
        RefreshValues()

    End Sub

    ''' <summary>
    ''' DialogResult can only be set on a window opened with ShowDialog; the caller receives False
    ''' for cancel.
    ''' </summary>
    Private Sub PrintToolCancel_Click(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs)
        wizardwindow.DialogResult = False
        wizardwindow.Close()
    End Sub

    ''' <summary>
    ''' Returns True to the caller, which can then read WindLoad and the result properties.
    ''' </summary>
    Private Sub PrintToolOk_Click(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs)
        wizardwindow.DialogResult = True
        wizardwindow.Close()
    End Sub

    ''' <summary>
    ''' Shared input filter for numeric boxes. A keystroke is rejected when the current text with
    ''' the new characters appended does not parse as a Decimal, so "12" plus "a" is blocked and
    ''' "12" plus "5" passes. The test always appends at the end, whatever the caret position.
    ''' </summary>
    Private Sub textBox1_PreviewTextInput(sender As Object, e As System.Windows.Input.TextCompositionEventArgs)


        Dim parsedValue As Decimal
        Dim txtbox As TextBox = sender
        e.Handled = Not [Decimal].TryParse(txtbox.Text + e.Text, parsedValue)

        ' An empty box is set to "0" so the TextChanged handlers find a number.
        If (txtbox.Text.Length = 0) Then

            txtbox.Text = "0"
        End If

    End Sub


    ''' <summary>
    ''' Empty text becomes "0". Assigning Text inside this handler raises it again, so each
    ''' correction below runs through a nested call that stores the corrected value before the outer
    ''' call continues.
    ''' </summary>
    Private Sub hNumericUpDown_TextChanged(sender As Object, e As System.Windows.Controls.TextChangedEventArgs)
        Try
        If (hNumericUpDown.Text.Length = 0) Then
            hNumericUpDown.Text = "0"

        End If

        If (((_Wind.WindZone = WindZoneType.Third) And (_Wind.GeneralRuleGroundCategory = GeneralRuleGroundCategoryType.I)) And (Convert.ToDouble(hNumericUpDown.Text) > 10)) Then
            System.Windows.Forms.MessageBox.Show(_Language.GetString("BuildingGT10m"), "BRA", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
            hNumericUpDown.Text = "10"
        End If

        If (Convert.ToDouble(hNumericUpDown.Text) > 25) Then
            System.Windows.Forms.MessageBox.Show("BuildingGT25m", "BRA", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
            hNumericUpDown.Text = "25"
        End If

        _Wind.h(Measurement.Linear.m) = Convert.ToDouble(hNumericUpDown.Text)

        ' Shows the h/d ratio, so h = 10 and d = 4 shows 2.5; with d = 0 it shows "N.N" instead of
        ' dividing.
        If Not _Wind.d(Measurement.Linear.m) = 0 Then
            hdurchd.Text = String.Format("{0:0.###}", _Wind.h(Measurement.Linear.m) / _Wind.d(Measurement.Linear.m))
        Else
            hdurchd.Text = "N.N"
        End If
        RefreshValues()
        Catch ex As Exception
            ShowExceptionInStatusbar(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Building width b, stored without a range check; empty text becomes 0.
    ''' </summary>
    Private Sub bNumericUpDown_TextChanged(sender As Object, e As System.Windows.Controls.TextChangedEventArgs)
        Try
        If (bNumericUpDown.Text.Length = 0) Then
            bNumericUpDown.Text = "0"
        End If

        _Wind.b(Measurement.Linear.m) = Convert.ToDouble(bNumericUpDown.Text)

        RefreshValues()
        Catch ex As Exception
            ShowExceptionInStatusbar(ex)
        End Try
    End Sub

    Private Sub dNumericUpDown_TextChanged(sender As Object, e As System.Windows.Controls.TextChangedEventArgs)
        Try
            If (dNumericUpDown.Text.Length = 0) Then
                dNumericUpDown.Text = "0"
            End If

            _Wind.d(Measurement.Linear.m) = Convert.ToDouble(dNumericUpDown.Text)

            ' With d = 0 the ratio shows "N.N".
            If Not _Wind.d(Measurement.Linear.m) = 0 Then
                hdurchd.Text = String.Format("{0:0.###}", _Wind.h(Measurement.Linear.m) / _Wind.d(Measurement.Linear.m))
            Else
                hdurchd.Text = "N.N"
            End If
            RefreshValues()
        Catch ex As Exception
            ' The ratio is also reset when the depth text cannot be parsed.
            hdurchd.Text = "N.N"
            ShowExceptionInStatusbar(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Typed load area. While the wall is freestanding, RefreshValues replaces it with wh × wl, so
    ''' the typed value takes effect only for a building wall.
    ''' </summary>
    Private Sub LoadAreaNumericUpDown_TextChanged(sender As Object, e As System.Windows.Controls.TextChangedEventArgs)
        Try
        If (LoadAreaNumericUpDown.Text.Length = 0) Then
            LoadAreaNumericUpDown.Text = "0"
        End If

        _Wind.A(Measurement.Surface.m2) = Convert.ToDouble(LoadAreaNumericUpDown.Text)
        RefreshValues()
        Catch ex As Exception
            ShowExceptionInStatusbar(ex)
        End Try
    End Sub

    Private Sub PrintToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs)
    End Sub

    ''' <summary>
    ''' Switches to the freestanding layout. The total-length box shows only when the location is
    ''' not index 0, because at index 0 the total length equals the wall length.
    ''' </summary>
    Private Sub chkFrei_Checked(sender As System.Object, e As System.Windows.RoutedEventArgs) Handles chkFrei.Checked
        _Wind.IsFreiStehend = True

        label10d.Content = "ek,res ="
        label14d.Content = "Wk,res ="

        labe20.Visibility = Windows.Visibility.Visible
        labe21.Visibility = Windows.Visibility.Visible
        labe22.Visibility = Windows.Visibility.Collapsed
        labe23.Visibility = Windows.Visibility.Collapsed

        labe24.Visibility = Windows.Visibility.Visible
        If LocationComboBox.SelectedIndex = 0 Then
            labe25.Visibility = Windows.Visibility.Collapsed
            TLEdit.Visibility = Windows.Visibility.Collapsed
        Else
            labe25.Visibility = Windows.Visibility.Visible
            TLEdit.Visibility = Windows.Visibility.Visible
        End If
        BLEdit.Visibility = Windows.Visibility.Visible
        BHEdit.Visibility = Windows.Visibility.Visible
        XWEdit.Visibility = Windows.Visibility.Collapsed
        HWEdit.Visibility = Windows.Visibility.Collapsed




        LocationComboBox.Visibility = Windows.Visibility.Visible

        RefreshValues()

    End Sub

    ''' <summary>
    ''' Returns to the building-wall layout, with the second column relabelled cpe and we.
    ''' </summary>
    Private Sub chkFrei_Unchecked(sender As System.Object, e As System.Windows.RoutedEventArgs) Handles chkFrei.Unchecked
        _Wind.IsFreiStehend = False

        label10d.Content = "cpe ="
        label14d.Content = "we ="

        labe20.Visibility = Windows.Visibility.Collapsed
        labe21.Visibility = Windows.Visibility.Collapsed
        labe22.Visibility = Windows.Visibility.Collapsed
        labe23.Visibility = Windows.Visibility.Collapsed

        BLEdit.Visibility = Windows.Visibility.Collapsed
        BHEdit.Visibility = Windows.Visibility.Collapsed
        XWEdit.Visibility = Windows.Visibility.Collapsed
        HWEdit.Visibility = Windows.Visibility.Collapsed

        labe24.Visibility = Windows.Visibility.Collapsed
        labe25.Visibility = Windows.Visibility.Collapsed

        LocationComboBox.Visibility = Windows.Visibility.Collapsed
        TLEdit.Visibility = Windows.Visibility.Collapsed

        ' RefreshValues overwrote A with wh × wl while the wall was freestanding, so the typed
        ' load area is read back before refreshing. A box that does not parse leaves A unchanged.
        Dim loadArea As Double
        If Double.TryParse(LoadAreaNumericUpDown.Text, loadArea) Then _Wind.A(Measurement.Surface.m2) = loadArea

        RefreshValues()
    End Sub


    ''' <summary>
    ''' The total length of the wall line must be at least the wall length BL. For example, TL 3 m
    ''' with BL 5 m turns the box red, shows the tooltip and disables btok and the location choice
    ''' until corrected. The value is stored either way.
    ''' </summary>
    Private Sub TLEdit_TextChanged(sender As Object, e As System.Windows.Controls.TextChangedEventArgs) Handles TLEdit.TextChanged
        Try
            If (TLEdit.Text.Length = 0) Then
                TLEdit.Text = "0"
            End If

            If (Convert.ToDouble(TLEdit.Text) < Convert.ToDouble(BLEdit.Text)) Then
                TLEdit.ToolTip = ToolTip_TotalL
                TLEdit.Background = New Windows.Media.SolidColorBrush(Windows.Media.Colors.IndianRed)
                btok.IsEnabled = False

                LocationComboBox.IsEnabled = False
            Else
                TLEdit.Background = New Windows.Media.SolidColorBrush(Windows.Media.Colors.White)
                TLEdit.ToolTip = Nothing
                btok.IsEnabled = True
                LocationComboBox.IsEnabled = True
            End If
            _Wind.totalLength(Measurement.Linear.m) = Convert.ToDouble(TLEdit.Text)
            RefreshValues()
        Catch ex As Exception
            ShowExceptionInStatusbar(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Stored as x_w, then refreshed; empty text becomes 0.
    ''' </summary>
    Private Sub XWEdit_TextChanged(sender As Object, e As System.Windows.Controls.TextChangedEventArgs) Handles XWEdit.TextChanged
        Try
            If (XWEdit.Text.Length = 0) Then
                XWEdit.Text = "0"
            End If


            _Wind.x_w(Measurement.Linear.m) = Convert.ToDouble(XWEdit.Text)
            RefreshValues()
        Catch ex As Exception

            ShowExceptionInStatusbar(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Stored as h_w, then refreshed; empty text becomes 0.
    ''' </summary>
    Private Sub HWEdit_TextChanged(sender As Object, e As System.Windows.Controls.TextChangedEventArgs) Handles HWEdit.TextChanged
        Try
            If (HWEdit.Text.Length = 0) Then
                HWEdit.Text = "0"
            End If

            _Wind.h_w(Measurement.Linear.m) = Convert.ToDouble(HWEdit.Text)

            RefreshValues()
        Catch ex As Exception

            ShowExceptionInStatusbar(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Wall length wl, used by RefreshValues for the freestanding load area and by the location
    ''' cases for the end position.
    ''' </summary>
    Private Sub BLEdit_TextChanged(sender As Object, e As System.Windows.Controls.TextChangedEventArgs) Handles BLEdit.TextChanged
        Try
            If (BLEdit.Text.Length = 0) Then
                BLEdit.Text = "0"
            End If

            _Wind.wl(Measurement.Linear.m) = Convert.ToDouble(BLEdit.Text)
            RefreshValues()
        Catch ex As Exception

            ShowExceptionInStatusbar(ex)
        End Try
    End Sub


    ''' <summary>
    ''' Wall height wh, which also scales the start offsets in LocationComboBox_SelectionChanged.
    ''' </summary>
    Private Sub BHEdit_TextChanged(sender As Object, e As System.Windows.Controls.TextChangedEventArgs) Handles BHEdit.TextChanged
        Try
            If (BHEdit.Text.Length = 0) Then
                BHEdit.Text = "0"
            End If

            _Wind.wh(Measurement.Linear.m) = Convert.ToDouble(BHEdit.Text)
            RefreshValues()
        Catch ex As Exception

            ShowExceptionInStatusbar(ex)
        End Try
    End Sub


    ''' <summary>
    ''' Places the freestanding wall along the wall line: the start is a multiple of the wall height
    ''' wh and the end is the start plus the wall length wl. For example, wh = 2 m, wl = 5 m and
    ''' index 3 give startX 4 m and endX 9 m.
    ''' </summary>
    Private Sub LocationComboBox_SelectionChanged(sender As Object, e As System.Windows.Controls.SelectionChangedEventArgs)
        Try
            Select Case LocationComboBox.SelectedIndex
                ' Index 0: the wall starts at 0 and the wall line is the wall itself, so no
                ' separate total length is asked for.
                Case 0
                    _Wind.startX(Measurement.Linear.m) = 0
                    _Wind.endX(Measurement.Linear.m) = _Wind.wl(Measurement.Linear.m)
                    _Wind.totalLength(Measurement.Linear.m) = _Wind.wl(Measurement.Linear.m)
                    TLEdit.Visibility = Windows.Visibility.Collapsed
                    labe25.Visibility = Windows.Visibility.Collapsed

                ' Index 1: the wall starts at 0, but the total length comes from TLEdit, which
                ' gets focus for entry.
                Case 1
                    _Wind.startX(Measurement.Linear.m) = 0
                    _Wind.endX(Measurement.Linear.m) = _Wind.wl(Measurement.Linear.m)
                    ' TLEdit is parsed here; non-numeric text throws and is shown in the status
                    ' bar.
                    _Wind.totalLength(Measurement.Linear.m) = Convert.ToDouble(TLEdit.Text)
                    TLEdit.Visibility = Windows.Visibility.Visible
                    labe25.Visibility = Windows.Visibility.Visible
                    TLEdit.Focus()
                ' Index 2 starts at 0.3 × wh, which is 0.6 m for wh = 2 m; indexes 3 and 4 use 2 ×
                ' wh and 4 × wh.
                Case 2
                    _Wind.startX(Measurement.Linear.m) = _Wind.wh(Measurement.Linear.m) * 0.3
                    _Wind.endX(Measurement.Linear.m) = _Wind.startX(Measurement.Linear.m) + _Wind.wl(Measurement.Linear.m)
                    _Wind.totalLength(Measurement.Linear.m) = Convert.ToDouble(TLEdit.Text)
                    TLEdit.Visibility = Windows.Visibility.Visible
                    labe25.Visibility = Windows.Visibility.Visible
                    TLEdit.Focus()
                Case 3
                    _Wind.startX(Measurement.Linear.m) = _Wind.wh(Measurement.Linear.m) * 2
                    _Wind.endX(Measurement.Linear.m) = _Wind.startX(Measurement.Linear.m) + _Wind.wl(Measurement.Linear.m)
                    _Wind.totalLength(Measurement.Linear.m) = Convert.ToDouble(TLEdit.Text)
                    TLEdit.Visibility = Windows.Visibility.Visible
                    labe25.Visibility = Windows.Visibility.Visible
                    TLEdit.Focus()
                Case 4
                    _Wind.startX(Measurement.Linear.m) = _Wind.wh(Measurement.Linear.m) * 4
                    _Wind.endX(Measurement.Linear.m) = _Wind.startX(Measurement.Linear.m) + _Wind.wl(Measurement.Linear.m)
                    _Wind.totalLength(Measurement.Linear.m) = Convert.ToDouble(TLEdit.Text)
                    TLEdit.Visibility = Windows.Visibility.Visible
                    labe25.Visibility = Windows.Visibility.Visible
                    TLEdit.Focus()
            End Select
            ' An index of -1 matches no case and only refreshes.
            RefreshValues()
        Catch ex As Exception
            ShowExceptionInStatusbar(ex)
        End Try

    End Sub

#End Region

End Class
