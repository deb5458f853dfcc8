Imports SellaVia.Measurement
Imports Xunit

Public Class MeasurementTests

    <Fact>
    Public Sub QuantityConvertsBetweenUnitsAndBack()
        ' The indexer takes a unit and returns the value in it: 2.5 m reads as 250 cm and 2500 mm,
        ' compared to 9 decimals.
        Dim x = Linear.Create(2.5, Linear.m)
        Assert.Equal(250, x(Linear.cm), 9)
        Assert.Equal(2500, x(Linear.mm), 9)
        ' Setting through the indexer stores 12 inches, which reads back as 0.3048 m and 1 foot.
        x(Linear.Inch) = 12
        Assert.Equal(0.3048, x(Linear.m), 9)
        Assert.Equal(1, x(Linear.Feet), 9)
        Dim q = Distributedload.Create(1.5, Distributedload.kN_m2)
        Assert.Equal(1500, q(Distributedload.N_m2), 9)
        ' Round trip: 1.5 kN/m2 is read in N/mm2, built again from that value, and read back as
        ' 1.5 kN/m2.
        Assert.Equal(1.5, Distributedload.Create(q(Distributedload.N_mm2), Distributedload.N_mm2)(Distributedload.kN_m2), 9)
    End Sub

    <Fact>
    Public Sub ParseReadsTheUnitSymbol()
        Assert.Equal(0.25, Linear.Parse("25 cm")(Linear.m), 9)
        Assert.Equal(12.5, Pointload.Parse("12.5kN")(Pointload.kN), 9)
        ' feet-and-inch text goes through Linear's own reader
        Assert.Equal(30.48 + 2.54 * 6, Linear.Parse("1' 6''")(Linear.cm), 6)
    End Sub

    <Fact>
    Public Sub ParseReadsFeetAndInchesWithoutASpace()
        ' Worked example: 12 ft 8 in = 365.76 + 20.32 = 386.08 cm.
        Assert.Equal(12 * 30.48 + 8 * 2.54, Linear.Parse("12'8''")(Linear.cm), 6)
    End Sub

    <Fact>
    Public Sub MeganewtonCentimetreIsTenKilonewtonMetres()
        ' 1 MN·cm = 1000 kN × 0.01 m = 10 kNm.
        Assert.Equal(10, PointMoment.Create(1, PointMoment.MNcm)(PointMoment.kNm), 9)
    End Sub

    <Fact>
    Public Sub ParseRejectsAnUnknownUnit()
        Assert.Throws(Of FormatException)(Function() Pointload.Parse("3 kg"))
        Dim result As Linear = Nothing
        ' TryParse returns False and leaves result Nothing, where Parse throws a FormatException.
        Assert.False(Linear.TryParse("3 parsec", result))
        Assert.Null(result)
    End Sub

    <Fact>
    Public Sub FormatsWithTheUnit()
        Dim x = Linear.Create(1.2345, Linear.m)
        ' 1.2345 m prints as "1.23 m" with the symbol; in mm, 1234.5 rounds to "1235" without the
        ' unit.
        Assert.Equal("1.23 m", x.ToString(Linear.m, True))
        Assert.Equal("1235", x.ToString(Linear.mm, False))
        ' 12.3456 kN is 12345.6 N, printed rounded as "12346 N".
        Assert.Equal("12346 N", Pointload.Create(12.3456, Pointload.kN).ToString(Pointload.N, True))
        ' a quantity without its own format uses the base one
        Assert.Equal("2 t", Mass.Create(2000, Mass.kg).ToString(Mass.t, True))
    End Sub

    <Fact>
    Public Sub GetAllUnitsListsTheUnitsOfTheQuantity()
        Dim units = Pointload.Create(1, Pointload.N).GetAllUnits()
        ' The order of the symbols is part of the check.
        Assert.Equal({"N", "kN", "MN", "lbf", "kip"}, units.Select(Function(u) u.Symbol).ToArray)
    End Sub

End Class
