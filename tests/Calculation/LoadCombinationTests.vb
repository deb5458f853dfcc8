Imports System.Collections.Specialized
Imports SellaVia.Calculation
Imports Xunit

Public Class LoadCombinationTests

    ''' <summary>
    ''' "L1!L2" is the sum L1+L2, "L3:L4" the optional group L3?L4 (none, L3, L3+L4, L4), and
    ''' "L5|L6" the alternatives none, L5 or L6.
    ''' </summary>
    Private ReadOnly _formula As String = "1.35*L1!L2+1.5*(L3:L4)+L5|L6"
    ''' <summary>
    ''' Twelve entries: the optional group's four states (none, L3, L3+L4, L4) times the three
    ''' alternatives (0, L5, L6), with the alternatives changing fastest. An empty choice is written
    ''' 0, and L1!L2 stays as L1+L2 in every entry.
    ''' </summary>
    Private ReadOnly _expected As String() = {
        "1.35*L1+L2+1.5*(0)+0", "1.35*L1+L2+1.5*(0)+L5", "1.35*L1+L2+1.5*(0)+L6",
        "1.35*L1+L2+1.5*(L3)+0", "1.35*L1+L2+1.5*(L3)+L5", "1.35*L1+L2+1.5*(L3)+L6",
        "1.35*L1+L2+1.5*(L3+L4)+0", "1.35*L1+L2+1.5*(L3+L4)+L5", "1.35*L1+L2+1.5*(L3+L4)+L6",
        "1.35*L1+L2+1.5*(L4)+0", "1.35*L1+L2+1.5*(L4)+L5", "1.35*L1+L2+1.5*(L4)+L6"}

    ''' <summary>
    ''' StringCollection is not generic, so its items are cast to give a string array, which
    ''' Assert.Equal compares in order.
    ''' </summary>
    Private Shared Function ToArray(list As StringCollection) As String()
        Return list.Cast(Of String).ToArray
    End Function

    <Fact>
    Public Sub FormulaExpandsIntoItsCombinations()
        Dim lc As New LoadCombination()
        Assert.Equal(_expected, ToArray(lc.Add(_formula)))
        ' a formula without groups is taken as it is, after the ones before
        Dim all = lc.Add("1.35*L1+1.5*L7")
        ' Add returns the whole list gathered so far: the 12 entries from the first formula plus
        ' this one, placed last at index 12.
        Assert.Equal(13, all.Count)
        Assert.Equal("1.35*L1+1.5*L7", all(12))
    End Sub

    <Fact>
    Public Sub StringBuilderVersionGivesTheSameList()
        Dim sb As New LoadCombinationSB()
        Assert.Equal(_expected, ToArray(sb.Add(_formula)))
    End Sub

    <Fact>
    Public Sub DeadLoadOnlyKeepsCombinationsWithL1()
        ' With True only combinations holding L1 remain. Of none, L10, L10+L1 and L1, only L10+L1
        ' and L1 are expected, so L10 on its own must not count as holding L1.
        Dim lc As New LoadCombination("L10?L1", True)
        Assert.Equal({"L10+L1", "L1"}, ToArray(lc.CombinationsList))
    End Sub

    <Fact>
    Public Sub DeadLoadFilterKeepsTheCombinationsAddedBefore()
        Dim lc As New LoadCombination()
        lc.Add("L2")
        ' The filter acts on the new combinations only. L2, added before and without L1, stays
        ' first, while the new none and L3 are dropped.
        Assert.Equal({"L2", "L1", "L1+L3"}, ToArray(lc.Add("L1?L3", True)))
        Dim sb As New LoadCombinationSB()
        sb.Add("L2")
        Assert.Equal({"L2", "L1", "L1+L3"}, ToArray(sb.Add("L1?L3", True)))
    End Sub

    ''' <summary>
    ''' Factors are written with the number format; the currency separator may differ from it.
    ''' </summary>
    <Fact>
    Public Sub FactorOfAnOptionalGroupIsReadWhole()
        Dim culture As New Globalization.CultureInfo("en-GB")
        ' Only the currency separator becomes a comma, so the two separators differ. The expected
        ' strings keep 1.5 as one factor, not split at its point.
        culture.NumberFormat.CurrencyDecimalSeparator = ","
        Dim before = System.Windows.Forms.Application.CurrentCulture
        ' Application.CurrentCulture sets the culture of the current thread; the Finally block
        ' restores it so later tests on this thread do not run under it.
        System.Windows.Forms.Application.CurrentCulture = culture
        Try
            Dim expected = {"0", "1.5*L2", "1.5*L2+L3", "L3"}
            Assert.Equal(expected, ToArray(New LoadCombination("1.5*L2?L3").CombinationsList))
            Assert.Equal(expected, ToArray(New LoadCombinationSB("1.5*L2?L3").CombinationsList))
        Finally
            System.Windows.Forms.Application.CurrentCulture = before
        End Try
    End Sub

    <Fact>
    Public Sub ObjectTreeHoldsItsLoadCombination()
        Dim combination As New ASFrame.Calculation.LoadCombination()
        combination.SubLoadCaseTerms.Add(combination.CreateNewLoadCaseTerm(1, ASFrame.Calculation.ELoadCaseType.DeadLoad, 1.35))
        combination.SubLoadCaseTerms.Add(combination.CreateNewLoadCaseTerm(2, ASFrame.Calculation.ELoadCaseType.LiveLoad, 1.5))
        Dim tree As New LoadCombinationObjectTree("1.35*L1+1.5*L2", combination)
        ' With L1 = 2.0 and L2 = -1.0, Max = 1.35*2.0 = 2.7 leaves out the negative live load, and
        ' Min = 2.7 + 1.5*(-1.0) = 1.2 takes it in.
        tree.Combination.ReferenceLoads = {2.0, -1.0}

        Assert.Same(combination, tree.Combination)
        Assert.Equal("1.35*L1+1.5*L2", tree.Formular)
        Assert.Empty(tree.CombinationsList)
        ' the live load counts only where it is unfavourable
        Assert.Equal(2.7, tree.Combination.Max, 9)
        Assert.Equal(1.2, tree.Combination.Min, 9)
    End Sub

End Class
