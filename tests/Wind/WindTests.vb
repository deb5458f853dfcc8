Imports SellaVia.Measurement
Imports WindDIN_EN_1991_1_4_NA
Imports WindDIN_EN_1991_1_4_NA.WindOnVerticalWall
Imports Xunit

Public Class WindTests

    <Fact>
    Public Sub VelocityPressureByZoneAndHeight()
        Dim q As New qXMLData()
        ' wind zone 3 inland (row 3): 0.80 / 0.95 / 1.10 kN/m²; the bounds belong to the lower band
        Assert.Equal(0.8, q.GetqValue(3, 10))
        Assert.Equal(0.95, q.GetqValue(3, 12))
        Assert.Equal(1.1, q.GetqValue(3, 25))
        Dim ex = Assert.ThrowsAny(Of Exception)(Function() q.GetqValue(3, 25.5))
        Assert.Equal("h > 25 m !!!", ex.Message)
    End Sub

    <Fact>
    Public Sub CpeForRegionAndArea()
        Dim cpe As New cpeXMLData()
        ' row 0 is h/d >= 5
        Assert.Equal(-1.7, cpe.GetCpe1(0, "A"))
        Assert.Equal(-1.4, cpe.GetCpe10(0, "A"))
        Assert.Equal(0, cpe.GetCpe10(0, "F"))

        Dim wall As New WindOnVerticalWall With {.WallRegion = WallRegionType.A}
        wall.h(Linear.m) = 10
        wall.d(Linear.m) = 10
        ' h/d = 1: cpe,1 = -1.4, cpe,10 = -1.2; 5 m² lies between them on log10(A)
        wall.A(Surface.m2) = 5
        Assert.Equal(-1.4 + 0.2 * Math.Log10(5), wall.cpe, 9)
        wall.A(Surface.m2) = 0.5
        Assert.Equal(-1.4, wall.cpe, 9)
        ' h/d = 3 lies halfway between the rows h/d = 1 and 5
        wall.h(Linear.m) = 15
        wall.d(Linear.m) = 5
        wall.A(Surface.m2) = 20
        Assert.Equal(-1.3, wall.cpe, 9)
    End Sub

    <Fact>
    Public Sub WallGivesQzWeAndWkres()
        Dim wall As New WindOnVerticalWall With {
            .WindZone = WindZoneType.Second,
            .GeneralRuleGroundCategory = GeneralRuleGroundCategoryType.III,
            .WallRegion = WallRegionType.D,
            .IsFreiStehend = True}
        wall.h(Linear.m) = 8
        wall.d(Linear.m) = 8
        wall.A(Surface.m2) = 10
        wall.wh(Linear.m) = 1
        wall.wl(Linear.m) = 5
        wall.totalLength(Linear.m) = 5
        wall.startX(Linear.m) = 0
        wall.endX(Linear.m) = 5
        Dim z = Linear.Create(8, Linear.m)

        ' zone 3 inland, h <= 10 m: 0.80 kN/m²; region D, h/d = 1, A = 10 m²: cpe,10 = +0.8
        Assert.Equal(0.8, wall.QzCalculation(z, Distributedload.kN_m2), 9)
        Assert.Equal(800, wall.QzCalculation(z, Distributedload.N_m2), 9)
        Assert.Equal(0.64, wall.WeCalculation(z, Distributedload.kN_m2), 9)

        ' l/h = 5: cp,net A 2.9 (0-0.3 m), B 1.8 (0.3-2 m), C 1.4 (2-4 m), D 1.2 (4-5 m)
        Dim sum = 2.9 * 0.3 + 1.8 * 1.7 + 1.4 * 2 + 1.2 * 1
        Dim moment = 2.9 * 0.3 * 0.15 + 1.8 * 1.7 * 1.15 + 1.4 * 2 * 3 + 1.2 * 1 * 4.5
        Assert.Equal(0.8 * 1 * sum, wall.WkresCalculation(z, Pointload.kN), 9)
        Assert.Equal(6.344, wall.Wkres(Pointload.kN), 9)
        Assert.Equal(moment / sum, wall.ekres(Linear.m), 9)

        ' the piece from 4 m to 9 m of a 20 m wall lies in region D only
        wall.totalLength(Linear.m) = 20
        wall.startX(Linear.m) = 4
        wall.endX(Linear.m) = 9
        Assert.Equal(0.8 * 1.2 * 5, wall.WkresCalculation(z, Pointload.kN), 9)
        Assert.Equal(2.5, wall.ekres(Linear.m), 9)
    End Sub

    <Fact>
    Public Sub HeightAbove25mIsRejected()
        Dim wall As New WindOnVerticalWall With {.WindZone = WindZoneType.Third}
        Assert.Equal(0.95, wall.QzCalculation(Linear.Create(10, Linear.m), Distributedload.kN_m2), 9)
        Assert.ThrowsAny(Of Exception)(Function() wall.QzCalculation(Linear.Create(26, Linear.m), Distributedload.kN_m2))
    End Sub

End Class
