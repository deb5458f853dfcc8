' Shows the outcome of a BRA calculation by setting each design internal force beside the
' resistance of the chosen BRA, with a comparison sign, a colour and a status marker. The form
' follows a calculation object handed in through Display. That object's IsCalculated event fills
' the result panel, and its DoClear event hides the panel behind a placeholder label. Localized
' captions come from the shared Language object and are refreshed whenever it raises Changed. The
' calculation's norm decides the label suffixes and which formula bitmap is shown, and any
' exception while filling the panel falls back to the cleared state.
Imports SellaVia
Imports SellaVia.Windows

Public Class frmResult

#Region "Declarations"

    ''' <summary>
    ''' Each array is 13 by 4, because Visual Basic bounds are inclusive (indexes 0 to 12 and 0 to
    ''' 3).
    ''' </summary>
    Public Status_m(12, 3) As Integer
    Public Status_e(12, 3) As Integer

    ''' <summary>
    ''' Declared WithEvents so that assigning a calculation in Display connects the DoClear and
    ''' IsCalculated handlers below; assigning another object moves the handlers to it.
    ''' </summary>
    Dim WithEvents _Calculation As CalBRA
    Public Property frmSkizze As frmSkizze
    Private ToolTipTextIsVisible As Boolean = False

    Private _MsgText As String = String.Empty
    Private WithEvents _Language As Language = Language.Obj
    Private _Formula_41 As System.Drawing.Bitmap
    Private _Formula_42 As System.Drawing.Bitmap
    ''' <summary>
    ''' Four slots, indexes 0 to 3, filled from the keys ComLine_1 to ComLine_4.
    ''' </summary>
    Private _ComLine(3) As String
    Private _NoSuccessText As String
    ''' <summary>
    ''' These three texts are filled only in SetLanguage and then combined with a norm suffix in
    ''' SetLabelText, so a Changed event must reach this form before results are shown.
    ''' </summary>
    Private lbl_Dd_Text As String
    Private lbl_Zd_Text As String
    Private lbl_f_Text As String

#End Region

#Region "Language"
    Private Sub _Language_Changed(Sender As Object, e As System.EventArgs) Handles _Language.Changed
        SetLanguage()
    End Sub

    ''' <summary>
    ''' Reads two string sets in turn: first the set named after this form for the caption, comment
    ''' lines and failure text, then, after Clear, the Result set for the three label bases. The
    ''' final Clear leaves the language object empty again.
    ''' </summary>
    Private Sub SetLanguage()

        With _Language
            .Load(Me.Name)
            Me.Text = .GetString("Caption")
            For i As Integer = 0 To _ComLine.GetUpperBound(0)
                _ComLine(i) = .GetString("ComLine_" & (i + 1).ToString)
            Next

            CommentLine1.Text = _ComLine(0)
            CommentLine2.Text = _ComLine(1)
            CommentLine3.Text = _ComLine(2)
            CommentLine4.Text = _ComLine(3)
            _NoSuccessText = .GetString("NoSuccessText")

            .Clear()
            .Load("Result")
            lbl_Dd_Text = .GetString("txtVer_4")
            lbl_Zd_Text = .GetString("txtVer_5")
            lbl_f_Text = .GetString("txtVer_7")
            lbl_zulf.Text = ""
            .Clear()
        End With

    End Sub

    ''' <summary>
    ''' Does not calculate anything; results appear only when the passed object raises IsCalculated.
    ''' </summary>
    Public Overloads Sub Display(Calculation As CalculationBasis)

        _Calculation = Calculation

        MyBase.Show()
    End Sub

#End Region

    ''' <summary>
    ''' Starts in the cleared state, with the placeholder label visible and the result panel hidden
    ''' and moved to the form's top-left corner.
    ''' </summary>
    Private Sub frmResult_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        PanelResult.Visible = False
        Label1.Visible = True

        PanelResult.Left = 0
        PanelResult.Top = 0

        ' Load Formula 41
        _Formula_41 = New System.Drawing.Bitmap(System.Reflection.Assembly.GetExecutingAssembly.GetManifestResourceStream(Application.ProductName & ".Formel_41.bmp"))
        ' Resources are looked up by a name prefixed with Application.ProductName; if one is
        ' absent the stream is Nothing and creating the Bitmap throws.
        _Formula_42 = New System.Drawing.Bitmap(System.Reflection.Assembly.GetExecutingAssembly.GetManifestResourceStream(Application.ProductName & ".Formel_42.bmp"))

        ' Set Formula 41 as default in PictureBox Control
        pbFormula2.Image = _Formula_41
        ' The picture box is sized to the bitmap so the formula appears at its own size.
        pbFormula2.Width = pbFormula2.Image.Width
        pbFormula2.Height = pbFormula2.Image.Height

        lbl_Vplzd.Text = String.Format("= Vz, R, d")

    End Sub

    ''' <summary>
    ''' Restores the state set in Load; IsCalculated also calls this when filling the panel fails.
    ''' </summary>
    Private Sub _Calculation_DoClear(ByVal sender As Object, ByVal e As System.EventArgs) Handles _Calculation.DoClear
        Label1.Visible = True
        PanelResult.Visible = False
    End Sub


#Region "Vergleich"

    ''' <summary>
    ''' Rounds both values to the given digits before comparing, so values that agree at that
    ''' precision count as equal. With 2 digits, 12.344 and 12.336 both become 12.34 and "=" is
    ''' returned. Callers mark a check failed on "&gt;", so "=" passes.
    ''' </summary>
    Private Function CompareString(ByVal z1 As Double, ByVal z2 As Double, ByVal digits As Integer) As String
        ' Funktion gibt das passe Vergleichszeichen zurück
        ' in Abhängigkeit von z1 und z2 back
        Dim fResult As String

        z1 = Math.Round(z1, digits)
        z2 = Math.Round(z2, digits)

        Select Case z1
            Case Is < z2
                fResult = "<"
            Case Is > z2
                fResult = ">"
            Case Else
                fResult = "="
        End Select

        Return fResult

    End Function

#End Region

#Region "Label Text"
    ''' <summary>
    ''' Eurocode 3 labels end in "Ed" and replace "fz" with "fv" in the f label, while every other
    ''' norm uses a " d" suffix and the f base text unchanged. Among the resistance labels, only
    ''' those for N, D and Z differ between the two branches.
    ''' </summary>
    Private Sub SetLabelText()
        Select Case _Calculation.DataElement.Norm
            Case Data_Element.eNorm.EC3

                lbl_Myd.Text = "max | My,Ed | ="
                lbl_Vzd.Text = "max | Vz,Ed | ="
                lbl_Nd.Text = "max | NEd | ="
                lbl_Mid.Text = "max | Mi,Ed | ="
                Label2.Text = "max | Mz,Ed | ="
                lbl_Mid.Text = "max | Mi,Ed | ="
                lbl_Dd.Text = String.Format("{0}Ed =", lbl_Dd_Text)
                lbl_Zd.Text = String.Format("{0}Ed =", lbl_Zd_Text)
                lbl_f.Text = lbl_f_Text.Replace("fz", "fv")

                lbl_Mplyd.Text = "= Mpl,y,Rd"
                lbl_Vplzd.Text = "= Vz,Rd"
                lbl_Npld.Text = "= NRd"
                lbl_MiRd.Text = "= Mi,Rd"
                lbl_Mplzd.Text = "= Mpl,z,Rd"
                lbl_zulVzd.Text = "= DRd"
                lbl_FzRd.Text = "= ZRd"

            Case Else

                lbl_Myd.Text = "max | M y, d | ="
                lbl_Vzd.Text = "max | V z, d | ="
                lbl_Nd.Text = "max | N d | ="
                lbl_Mid.Text = "max | M i, d | ="
                Label2.Text = "max | M z, d | ="
                lbl_Mid.Text = "max | M i, d | ="
                lbl_Dd.Text = String.Format("{0} d =", lbl_Dd_Text)
                lbl_Zd.Text = String.Format("{0} d =", lbl_Zd_Text)
                lbl_f.Text = lbl_f_Text

                lbl_Mplyd.Text = "= Mpl,y,Rd"
                lbl_Vplzd.Text = "= Vz,Rd"
                lbl_Npld.Text = "= NR,d"
                lbl_MiRd.Text = "= Mi,Rd"
                lbl_Mplzd.Text = "= Mpl,z,Rd"
                lbl_zulVzd.Text = "= zul FD, Rd"
                lbl_FzRd.Text = "= Fz, Rd"

        End Select
    End Sub
#End Region

    ''' <summary>
    ''' Runs on each finished calculation and redraws everything from the calculation and from the
    ''' BRAData resistance table, indexed by the BRA number minus one.
    ''' </summary>
    Private Sub _Calculation_IsCalculated() Handles _Calculation.IsCalculated

        Try
            ' Old tooltips are removed first so a previous BRA's article number does not stay on
            ' the name label after a failed run.
            ToolTip1.RemoveAll()

            ' indexPos gibt uns die Nummer des ausgewählten BRAs an
            Dim indexPos As Integer

            ' The explicitly selected BRA wins; otherwise the last calculated one is shown. An
            ' enum value of 3 gives index 2 in the Resistance table.
            If _Calculation.SelectedBRA <> Data_BRA.eBRA.BRA_NONE Then
                indexPos = CInt(_Calculation.SelectedBRA) - 1
            Else
                indexPos = CInt(_Calculation.LastCalculateBRA) - 1
            End If

            ' A value below 1 gives a negative index, and the handler then returns, leaving
            ' whatever the form showed before.
            If indexPos < 0 Then Exit Sub

            Label1.Visible = False
            SetLabelText()

            PanelResult.Visible = True

            ' When the calculation failed, the failure text appears in red, but the values below
            ' are still filled.
            If _Calculation.Ok Then
                ' Output BRA Name
                lblSelectedBRA.ForeColor = lbl_Myd.ForeColor
                lblSelectedBRA.Text = _Calculation.DataElement.BRA.Marking

                ToolTip1.SetToolTip(lblSelectedBRA, _Calculation.DataElement.BRA.ArticleNumber)

            Else
                lblSelectedBRA.ForeColor = Color.Red
                lblSelectedBRA.Text = _NoSuccessText
            End If

            ' My,d
            lbl_Myd_Result.Text = Math.Abs(_Calculation.MaxInternalForcesCombi.My).ToString("0.00") & " kNcm"
            ' Each force follows the same pattern: its absolute value is compared at two decimals
            ' with the matching resistance. Only ">" turns the value red and sets the status to
            ' NOK, and lbl_Myd's colour serves as the normal text colour.
            lbl_Myd_Compare.Text = CompareString(Math.Abs(_Calculation.MaxInternalForcesCombi.My), BRAData.Obj.Resistance(indexPos).Mpl_yd, 2)
            lbl_Mplyd_Value.Text = BRAData.Obj.Resistance(indexPos).Mpl_yd.ToString("0.00") & " kNcm"

            If (lbl_Myd_Compare.Text = ">") Then
                lbl_Myd_Result.ForeColor = Color.Red
                Status_Mplyd.Status = VisualStatus.eVisualStatus.NOK
            Else
                lbl_Myd_Result.ForeColor = lbl_Myd.ForeColor
                Status_Mplyd.Status = VisualStatus.eVisualStatus.Ok
            End If
            ' Vz,d
            lbl_Vzd_Result.Text = Math.Abs(_Calculation.MaxVz).ToString("0.00") & " kN"
            lbl_Vzd_Compare.Text = CompareString(Math.Abs(_Calculation.MaxVz), BRAData.Obj.Resistance(indexPos).zul_Vz, 2)
            lbl_Vplzd_Value.Text = BRAData.Obj.Resistance(indexPos).zul_Vz.ToString("0.00") & " kN"

            If (lbl_Vzd_Compare.Text = ">") Then
                lbl_Vzd_Result.ForeColor = Color.Red
                Status_Vplzd.Status = VisualStatus.eVisualStatus.NOK
            Else
                lbl_Vzd_Result.ForeColor = lbl_Myd.ForeColor
                Status_Vplzd.Status = VisualStatus.eVisualStatus.Ok
            End If
            ' N
            lbl_Nd_Result.Text = Math.Abs(_Calculation.MaxInternalForcesCombi.N).ToString("0.00") & " kN"
            lbl_Nd_Compare.Text = CompareString(Math.Abs(_Calculation.MaxInternalForcesCombi.N), BRAData.Obj.Resistance(indexPos).NRd, 2)
            lbl_Npld_Value.Text = BRAData.Obj.Resistance(indexPos).NRd.ToString("0.00") & " kN"

            If (lbl_Nd_Compare.Text = ">") Then
                lbl_Nd_Result.ForeColor = Color.Red
                Status_Npld.Status = VisualStatus.eVisualStatus.NOK
            Else
                lbl_Nd_Result.ForeColor = lbl_Myd.ForeColor
                Status_Npld.Status = VisualStatus.eVisualStatus.Ok
            End If


            ' Mi,d
            lbl_Mid_Result.Text = Math.Abs(_Calculation.MaxInternalForcesCombi.Mi).ToString("0.00") & " kNcm"
            lbl_Mid_Compare.Text = CompareString(Math.Abs(_Calculation.MaxInternalForcesCombi.Mi), BRAData.Obj.Resistance(indexPos).M_id, 2)
            lbl_MiRd_Value.Text = BRAData.Obj.Resistance(indexPos).M_id.ToString("0.00") & " kNcm"

            If (lbl_Mid_Compare.Text = ">") Then
                lbl_Mid_Result.ForeColor = Color.Red
                Status_MiRd.Status = VisualStatus.eVisualStatus.NOK
            Else
                lbl_Mid_Result.ForeColor = lbl_Myd.ForeColor
                Status_MiRd.Status = VisualStatus.eVisualStatus.Ok
            End If

            ' Mz,d
            lbl_Mzd_Result.Text = Math.Abs(_Calculation.MaxInternalForcesCombi.Mz).ToString("0.00") & " kNcm"
            lbl_Mzd_Compare.Text = CompareString(Math.Abs(_Calculation.MaxInternalForcesCombi.Mz), BRAData.Obj.Resistance(indexPos).Mpl_zd, 2)
            lbl_Mplzd_Value.Text = BRAData.Obj.Resistance(indexPos).Mpl_zd.ToString("0.00") & " kNcm"

            If (lbl_Mzd_Compare.Text = ">") Then
                lbl_Mzd_Result.ForeColor = Color.Red
                Status_Mplzd.Status = VisualStatus.eVisualStatus.NOK
            Else
                lbl_Mzd_Result.ForeColor = lbl_Myd.ForeColor
                Status_Mplzd.Status = VisualStatus.eVisualStatus.Ok
            End If

            ' The previous bitmap is kept so it can be disposed after the picture box has been
            ' given the new one, so the box never holds a disposed image.
            Dim oldFormula As System.Drawing.Bitmap = _Formula_41

            ' The two norms listed first share one formula bitmap, Eurocode 3 has its own, and all
            ' others reload the default bitmap also used in Load.
            Select Case _Calculation.DataElement.Norm
                Case Data_Element.eNorm.ChinaGB50017, Data_Element.eNorm.BulgariaNAD

                    _Formula_41 = New System.Drawing.Bitmap(System.Reflection.Assembly.GetExecutingAssembly.GetManifestResourceStream(Application.ProductName & ".Formel_AT.bmp"))

                    pbFormula2.Image = _Formula_41
                    pbFormula2.Width = pbFormula2.Image.Width
                    pbFormula2.Height = pbFormula2.Image.Height

                Case Data_Element.eNorm.EC3

                    ' Load Formula 41
                    _Formula_41 = New System.Drawing.Bitmap(System.Reflection.Assembly.GetExecutingAssembly.GetManifestResourceStream(Application.ProductName & ".Formel_DIN.bmp"))

                    pbFormula2.Width = _Formula_41.Width
                    pbFormula2.Height = _Formula_41.Height
                    pbFormula2.Image = _Formula_41
                Case Else
                    ' Load Formula 41
                    _Formula_41 = New System.Drawing.Bitmap(System.Reflection.Assembly.GetExecutingAssembly.GetManifestResourceStream(Application.ProductName & ".Formel_41.bmp"))

                    ' Set Formula 41 as default in PictureBox Control
                    pbFormula2.Image = _Formula_41
                    pbFormula2.Width = pbFormula2.Image.Width
                    pbFormula2.Height = pbFormula2.Image.Height
            End Select

            ' Every branch creates a new bitmap, so the old one is disposed whenever it exists;
            ' the identity check keeps the image now on display from being disposed.
            If oldFormula IsNot Nothing AndAlso oldFormula IsNot _Formula_41 Then oldFormula.Dispose()

            ' The maximum ratio is compared with 1.0, and the sign is embedded in the label text,
            ' which is why the test below searches that text for ">". For example, 1.004 rounds to
            ' 1.00 and shows "= 1.00 = 1.0", which passes.
            lbl_SR.Text = String.Format("= {0} {1} {2}", (_Calculation.MaxSR).ToString("0.00"), CompareString(_Calculation.MaxSR, 1.0, 2), (1).ToString("0.0"))
            ' The tooltip shows the comment of the load combination that produced the maximum
            ' ratio, taken from the first bearing.
            ToolTip1.SetToolTip(lbl_SR, _Calculation.Bearing(0).LoadCombi.Item(_Calculation.MaxSR_Combi).Comment)
            If lbl_SR.Text.IndexOf(">") >= 0 Then
                lbl_SR.ForeColor = Color.Red
                Status_SR.Status = VisualStatus.eVisualStatus.NOK
            Else
                lbl_SR.ForeColor = lbl_Myd.ForeColor
                Status_SR.Status = VisualStatus.eVisualStatus.Ok
            End If

            ' Compare D
            lbl_D_Result.Text = _Calculation.D.ToString("N2") & " kN"
            lbl_DRd_Value.Text = BRAData.Obj.Resistance(indexPos).zul_FDRd.ToString("N2") & " kN"

            ' Compare D
            lbl_D_Compare.Text = CompareString(Math.Abs(_Calculation.D), BRAData.Obj.Resistance(indexPos).zul_FDRd, 2)

            ' The sign of D matters as well as its size: D = -5 kN against a resistance of 10 kN
            ' compares as "<" yet is marked NOK. The result label keeps the sign.
            If lbl_D_Compare.Text = ">" Or _Calculation.D < 0 Then
                lbl_D_Result.ForeColor = Color.Red
                Status_zulVzd.Status = VisualStatus.eVisualStatus.NOK
            Else
                lbl_D_Result.ForeColor = lbl_Myd.ForeColor
                Status_zulVzd.Status = VisualStatus.eVisualStatus.Ok
            End If
            ' Compare Z
            lbl_Z_Result.Text = Math.Abs(_Calculation.Z).ToString("N2") & " kN"
            lbl_ZRd_Value.Text = BRAData.Obj.Resistance(indexPos).Z_Rd.ToString("N2") & " kN"

            ' Compare Z
            lbl_Z_Compare.Text = CompareString(Math.Abs(_Calculation.Z), BRAData.Obj.Resistance(indexPos).Z_Rd, 2)

            ' Z is normally shown as a magnitude, but a positive Z fails regardless of size and is
            ' then shown negated. Z = +4 kN appears as "-4.00 kN" in red, while Z = -4 kN appears
            ' as "4.00 kN" and passes if ZRd is at least 4.00 kN.
            If lbl_Z_Compare.Text = ">" Or _Calculation.Z > 0 Then
                lbl_Z_Result.Text = (-_Calculation.Z).ToString("N2") & " kN"
                lbl_Z_Result.ForeColor = Color.Red
                Status_FzRd.Status = VisualStatus.eVisualStatus.NOK
            Else
                lbl_Z_Result.ForeColor = lbl_Myd.ForeColor
                Status_FzRd.Status = VisualStatus.eVisualStatus.Ok
            End If

            ' Compare f
            lbl_f_Result.Text = _Calculation.f.ToString("N2") & " mm"

            ' Compare zul f
            Dim fzul As Double = _Calculation.f / (_Calculation.fzul * 15) * 10
            ' The local fzul is f divided by 15 times the calculation's fzul, then multiplied by
            ' 10; with f = 3 and fzul = 2 that is 3 / 30 * 10 = 1.00, shown as "1.00(l/100)".
            lbl_zulf_Value.Text = fzul.ToString("N2") & "(l/100)"

            ' The f row gets a fixed "~" sign and no status marker, unlike the checks above.
            lbl_f_Compare.Text = "~"

        Catch
            ' Any exception, such as an index outside the resistance or load combination lists,
            ' resets the form to the placeholder rather than leaving a half-filled panel.
            _Calculation_DoClear(Me, EventArgs.Empty)
        End Try


    End Sub

End Class
