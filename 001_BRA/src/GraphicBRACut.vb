' Builds the cut section of a profile as one closed polygon from the profile's geometry row, with
' every dimension scaled by 1/10. The outer contour is traced first, then a step of thickness t,
' then the inner contour back to the start.
Imports ViewGraphic
Public Class GraphicBRACut
    Inherits vp_Polygon


    Public Sub New()
    End Sub

    Public Overloads Sub Modify(ByVal SelectedBRA As Data_BRA.eBRA)
        Dim inter As Integer = 5

        Clear()

        ' BRA_NONE falls back to BRA_1, so the row index SelectedBRA - 1 is never taken from
        ' BRA_NONE.
        If SelectedBRA = Data_BRA.eBRA.BRA_NONE Then SelectedBRA = Data_BRA.eBRA.BRA_1
        With BRAData.Obj.ProfilGeo(SelectedBRA - 1)
            ' Outer bends use radius t + r and inner bends use r. For example, t = 20 and r = 10
            ' give dr = 3 and r = 1.
            Dim dr As Single = (.t + .r) / 10, r As Single = .r / 10, t As Single = .t / 10, _
                b1 As Single = .b1 / 10, b2 As Single = .b2 / 10, h As Single = .h / 10


            NewPoint(0, 0)
            NewPointDelta(b2 - dr, 0)
            CreateCurve(0, -dr, -90, inter)
            NewPointDelta(0, -h + 2 * dr)
            CreateCurve(r, 0, 90, inter)
            NewPointDelta(b1 - 2 * dr, 0)
            CreateCurve(0, r, 90, inter)
            NewPointDelta(0, h - 2 * dr)
            CreateCurve(dr, 0, -90, inter)
            NewPointDelta(b2 - dr, 0)

            NewPointDelta(0, -t)

            NewPointDelta(-b2 + dr, 0)
            CreateCurve(0, -r, 90, inter)
            NewPointDelta(0, -h + 2 * dr)
            CreateCurve(-dr, 0, -90, inter)
            NewPointDelta(-b1 + 2 * dr, 0)
            CreateCurve(0, dr, -90, inter)
            NewPointDelta(0, h - 2 * dr)
            CreateCurve(-r, 0, 90, inter)
            NewPointDelta(-b2 + dr, 0)

            ' Offsets the finished outline by -b/20 in x, which is half of the scaled width b.
            Move(-.b / 20, h)
        End With

    End Sub

End Class
