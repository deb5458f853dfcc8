Imports Xunit

''' <summary>CalBRA.CalBeam's continuous beam: support forces of two spans against hand values.</summary>
Public Class ContinuousBeamTests
    <Fact>
    Public Sub TwoSpans_WithLeftOverhangAsCalBeamEntersIt()
        ' As CalBRA.CalBeam: overhang lleft = 0.5 m of the unit load enters as point load lleft
        ' and end moment -lleft²/2 at x = 0 of span 0. Hand (three-moment equation):
        ' M0 = -0.125, -0.125*5 + 20*M1 = -62.5 -> M1 = -3.09375 kNm;
        ' V0 = 0.5 + 2.5 + (M1 - M0)/5 = 2.40625, V2 = 2.5 + M1/5 = 1.88125, V1 = 10.5 - V0 - V2.
        Dim beam As New ContinuousBeam.Beam(2)
        beam.SetL(0, 5) : beam.SetL(1, 5)
        beam.AddLoad(New ContinuousBeam.PointLoad(0, 0.5, 0))
        beam.AddLoad(New ContinuousBeam.MomentLoad(0, -(0.5 ^ 2) / 2, 0))
        beam.G = 1
        beam.Calculation()
        Assert.Equal(2.40625, beam.Vz(0), 9)
        Assert.Equal(6.2125, beam.Vz(1), 9)
        Assert.Equal(1.88125, beam.Vz(2), 9)
    End Sub
End Class
