Imports System.Windows.Forms
Imports SellaVia
Imports Xunit

''' <summary>
''' A position entered in frmInput and calculated with its Calculate button, read back from
''' CalBRA and the result, message and internal-force windows.
''' </summary>
<Collection("BRA session")>
Public Class InputCalculationTests
    Private ReadOnly s As BraSession

    Public Sub New(session As BraSession)
        s = session
    End Sub

    ''' <summary>Shared part of the DIN and SIA jobs: selected type, marking and utilisation in frmResult.</summary>
    Private Sub AssertResultShown()
        Assert.True(s.Calculation.Ok, String.Join("; ", s.Calculation.msgList.Errors.Cast(Of MessageID).Select(Function(m) m.Text)))
        Dim t As Integer = CInt(s.Calculation.SelectedBRA)
        Assert.InRange(t, CInt(Data_BRA.eBRA.BRA_1), CInt(Data_BRA.eBRA.BRA_8))
        Dim marking As String = s.Input.LocalData.BRA.Marking
        Assert.StartsWith(String.Format("BRA N - {0} - ", t), marking)
        Assert.True(s.Find(Of Panel)(s.Result, "PanelResult").Visible)
        Assert.Equal(marking, s.Find(Of Label)(s.Result, "lblSelectedBRA").Text)
        Assert.InRange(s.Calculation.MaxSR, 0.0, 1.0)
        Assert.Equal(String.Format("= {0} < {1}", s.Calculation.MaxSR.ToString("0.00"), (1).ToString("0.0")),
                     s.Find(Of Label)(s.Result, "lbl_SR").Text)
    End Sub

    <Fact>
    Public Sub Din_GeoCase1_WithDimensionsAndLoads_SelectsTypeAndShowsResult()
        s.NewPosition(Data_Element.eNorm.DIN)
        s.Enter("neL", 400)
        s.Enter("neLleft", 40)
        s.Enter("neLright", 40)
        s.Choose("cbHolm", 1)   ' 1.0 kN/m handrail load
        s.Calculate()
        AssertResultShown()
        Assert.Equal(Data_Element.eNorm.DIN, s.Calculation.DataElement.Norm)
    End Sub

    <Fact>
    Public Sub Sia_GeoCase1_WithDimensionsAndLoads_SelectsTypeAndShowsResult()
        s.NewPosition(Data_Element.eNorm.SIA)
        s.Enter("neL", 400)
        s.Enter("neLleft", 40)
        s.Enter("neLright", 40)
        s.Choose("cbWindInput", 0)      ' wind after SIA 261 from the SIA panel
        s.Calculate()
        AssertResultShown()
        Assert.IsType(Of WindSIA)(s.Calculation.Wind)
    End Sub

    <Fact>
    Public Sub Bra2002_WallDistanceLength_FindsTypeLengthAndArticleNumber()
        Try
            ' As frmMain's type menu sets it; frmMain then reloads the article numbers.
            BRAData.Obj.TypeDesignExamination = eTypeDesignExamination.BRA_2002
            s.Calculation.ArtNum.SetValues()
            For Each norm In {Data_Element.eNorm.DIN, Data_Element.eNorm.SIA}
                s.NewPosition(norm)
                s.Choose("cbLengthType", Data_BRA.eBRALengthType.WallDistance)   ' the length type BRA 2002 adds and selects
                s.Calculate()
                Assert.True(s.Calculation.Ok, String.Join("; ", s.Calculation.msgList.Errors.Cast(Of MessageID).Select(Function(m) m.Text)))
                Assert.InRange(CInt(s.Calculation.SelectedBRA), CInt(Data_BRA.eBRA.BRA_1), CInt(Data_BRA.eBRA.BRA_8))
                Assert.True(s.Input.LocalData.BRA.Length > 0)
                Assert.StartsWith("1000", s.Input.LocalData.BRA.ArticleNumber)
                Assert.NotEqual("1000201586", s.Input.LocalData.BRA.ArticleNumber)   ' the number for a marking not in the table
            Next
        Finally
            BRAData.Obj.TypeDesignExamination = eTypeDesignExamination.BRA_2005
            s.Calculation.ArtNum.SetValues()
        End Try
    End Sub

    <Fact>
    Public Sub Din_WindFromTable_EdgeAreaUpTo20m_GivesLoadCasesOfTheTable()
        s.NewPosition(Data_Element.eNorm.DIN)
        s.Choose("cbWindInput", 0)      ' wind after the norm, not direct input
        s.Choose("cbWindDIN_Area", 1)   ' edge
        s.Choose("cbWindDIN_h", 1)      ' up to 20 m: q = 0.8
        s.Calculate()
        Assert.IsType(Of WindDIN)(s.Calculation.Wind)
        Assert.Equal(0.8, s.Calculation.Wind.wd, 9)
        Assert.Equal(-1.6, s.Calculation.Wind.ws, 9)
        ' Load cases L2/L3 (index 1/2) are wd and ws on the section height: their ratio is the table's.
        Dim b As Bearing = s.Calculation.Bearing(0)
        Assert.NotEqual(0.0, b.LoadCase(1).N)
        Assert.Equal(-2.0, b.LoadCase(2).N / b.LoadCase(1).N, 9)
    End Sub

    <Fact>
    Public Sub StoredSplitSpan_SelectedAgain_KeepsItsSpans()
        ' A position stored with a middle support: spans 150 and 250 of l 500 - 50 - 50. Selecting
        ' it restores it into frmInput and recalculates (DataSelectedElementChanged).
        Try
            s.NewPosition(Data_Element.eNorm.DIN)
            s.Calculate()
            Dim stored As Data_Element = CType(s.Input.LocalData.Clone, Data_Element)
            stored.GeoValue.lSpan.Clear()
            stored.GeoValue.lSpan.AddRange({150.0, 250.0})
            s.Input.RestoreData(stored)
            s.Calculate()
            Assert.Equal({150.0, 250.0}, s.Input.LocalData.GeoValue.lSpan.Cast(Of Double)())
        Finally
            s.Enter("neLSpan", 0)
        End Try
    End Sub

    <Fact>
    Public Sub SpansLongerThanTheBalcony_AreRejectedWithTheCodesMessage()
        s.NewPosition(Data_Element.eNorm.DIN)
        s.Enter("neL", 300)
        s.Enter("neLleft", 200)
        s.Enter("neLright", 200)  ' span 300 - 200 - 200 < 0
        s.Calculate()
        Assert.False(s.Calculation.Ok)
        Language.Obj.Load("Calculation")
        Dim expected As String = Language.Obj.GetString("msgText_1")
        Language.Obj.Clear()
        Assert.Contains(expected, s.Calculation.msgList.Errors.Cast(Of MessageID).Select(Function(m) m.Text))
        Dim lv As ListView = s.Find(Of ListView)(s.Message, "ListView1")
        Assert.Contains(expected, lv.Items.Cast(Of ListViewItem).Select(Function(i) i.Text))
    End Sub

    <Fact>
    Public Sub InternalForces_ListsEachLoadCaseAndCombination()
        s.NewPosition(Data_Element.eNorm.DIN)
        s.Calculate()
        Assert.True(s.Calculation.Ok)
        Dim b As Bearing = s.Calculation.Bearing(0)
        Dim g1 As DataGrid = s.Find(Of DataGrid)(s.Forces, "DataGrid1")
        Dim g2 As DataGrid = s.Find(Of DataGrid)(s.Forces, "DataGrid2")
        Assert.Same(b.LoadCase, g1.DataSource)
        Assert.Same(b.LoadCombi, g2.DataSource)
        Assert.Equal(11, s.Forces.BindingContext(g1.DataSource).Count)
        Assert.Equal(b.LoadCombi.Count, s.Forces.BindingContext(g2.DataSource).Count)
        ' A combination is its formula over the load cases: the first one, evaluated by hand.
        Dim ff As String = b.LoadCombi(0).Comment
        For i As Integer = b.LoadCase.Count - 1 To 0 Step -1
            ff = ff.Replace("L" & (i + 1), b.LoadCase(i).Vz.ToString)
        Next
        ADFormularParser.Obj.Formular = ff
        Assert.Equal(ADFormularParser.Obj.Result, b.LoadCombi(0).Vz, 9)
        ' a copy of the bearings holds the same forces in records of its own
        Dim copy As BearingList = s.Calculation.Bearing.Clone()
        Assert.NotSame(b.LoadCombi(0), copy(0).LoadCombi(0))
        Assert.Equal(b.LoadCombi(0).My, copy(0).LoadCombi(0).My)
        Assert.Equal(b.LoadCase.Count, b.LoadCase.Clone().Count)
    End Sub

    <Fact>
    Public Sub TensionAndAnchorageForceAboveTheResistances_AreReportedBesideAPressedCombination()
        s.NewPosition(Data_Element.eNorm.DIN)
        s.Enter("neL", 800)
        ' the second handrail load pulls outwards, so one combination presses the fastening
        s.Input.LocalData.LineLoads(1).Vq = -10
        s.Calculate()
        Dim ids = s.Calculation.msgList.Errors.Cast(Of MessageID).Select(Function(m) m.ID).ToList()
        Assert.Contains(1120, ids)
        Assert.Contains(1125, ids)  ' D above zul_FDRd
        Assert.Contains(1135, ids)  ' |Z| above Z_Rd
    End Sub

    ''' <summary>
    ''' A position of the given geometry case, calculated; frmInput then redraws its sketch.
    ''' </summary>
    Private Sub CalculateCase(geoCase As Integer)
        s.NewPosition(Data_Element.eNorm.DIN)
        s.Input.GeoCase = geoCase
        s.Calculate()
        Assert.True(s.Calculation.Ok)
    End Sub

    ''' <summary>
    ''' The dimension lines of the sketch's cut: layer 4 the overview, layer 5 the detail
    ''' (GraphicCUT.NewCase's order).
    ''' </summary>
    Private Function CutLines(layer As Integer) As IEnumerable(Of ViewGraphic.vp_Dimensional_Line)
        Dim p = DirectCast(s.Graphic.Cut.Collection.Item(layer), ViewGraphic.vp_PartPicture)
        Return Enumerable.Range(0, p.Collection.Count).Select(Function(i) p.Collection.Item(i)).OfType(Of ViewGraphic.vp_Dimensional_Line)().ToList()
    End Function

    <Fact>
    Public Sub Case5_DetailSketchKeepsTheDhLine()
        Try
            CalculateCase(1)
            Dim shownInCase1 As Integer = CutLines(5).Count(Function(l) l.Visible)
            CalculateCase(5)
            ' Case 5 lacks only the line to balustrade point 1; Dh and the two lines below it stay.
            Assert.Equal(shownInCase1 - 1, CutLines(5).Count(Function(l) l.Visible))
        Finally
            s.Input.GeoCase = 1
        End Try
    End Sub

    <Fact>
    Public Sub Case7_CutShowsNoDimensionLineWithoutGeometry()
        Try
            CalculateCase(7)
            ' bD has no place in case 7; shown, it would be a line never laid out (empty bounds).
            Assert.DoesNotContain(CutLines(4), Function(l) l.Visible AndAlso l.Bounds.Width = 0 AndAlso l.Bounds.Height = 0)
        Finally
            s.Input.GeoCase = 1
        End Try
    End Sub

    <Fact>
    Public Sub Case5_SectionAnglePhiIsThatOfTheMajorPrincipalAxis()
        Try
            CalculateCase(5)
            With s.Calculation.CalPolygon
                Assert.NotEqual(0.0, .Ixy)
                ' The second moment about the axis turned by PHI degrees is the larger principal moment.
                Dim a As Double = .PHI * Math.PI / 180
                Assert.Equal(1.0, (.Ix * Math.Cos(a) ^ 2 + .Iy * Math.Sin(a) ^ 2 - 2 * .Ixy * Math.Sin(a) * Math.Cos(a)) / .Iu, 9)
            End With
        Finally
            s.Input.GeoCase = 1
        End Try
    End Sub
End Class
