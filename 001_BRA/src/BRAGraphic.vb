' Builds a vector drawing of a bearing case from table rows and keeps the viewport font in the
' settings store. BRAGraphic owns one picture holding a plan part and a cut part, and the rail,
' screw and nut classes below are parts that follow the same two-step IBRAGraphic protocol.
' NewCase stores the Data_Element and refills a part's shape list. Modify then recomputes every
' shape's coordinates from the bearing, rail, profile and screw rows chosen by that element.
' Modify does nothing until NewCase has supplied an element, so NewCase must come first, and every
' table dimension is divided by 10 before drawing.
Imports ViewGraphic
Imports System.Drawing
Imports SellaVia

#Region " BRA -Grafic "
Public Class BRAGraphic
    Implements IBRAGraphic

#Region " Properties "

    Private _Picture As vp_Picture
    Public ReadOnly Property Picture() As vp_Picture
        Get
            Return _Picture
        End Get
    End Property

    Private _Plan As GraphicPLAN
    Public ReadOnly Property Plan() As GraphicPLAN
        Get
            Return _Plan
        End Get
    End Property

    Private _Cut As GraphicCUT
    Public ReadOnly Property Cut() As GraphicCUT
        Get
            Return _Cut
        End Get
    End Property

    Public Sub Clear()

        If _Picture IsNot Nothing Then
            _Picture.Clear()
        End If

    End Sub

#End Region

    ''' <summary>
    ''' Both measures are set to millimetres, and plan and cut are added to the picture only here;
    ''' NewCase later clears the viewport and the parts' own shapes, not this list.
    ''' </summary>
    Public Sub New()

        _Picture = New vp_Picture(New vp_Viewport)
        _Plan = New GraphicPLAN
        _Cut = New GraphicCUT

        _Picture.Viewport.PrinterMeasure = vp_Viewport.eLongMeasure.mm
        _Picture.Viewport.SecondaryLMeasure = vp_Viewport.eLongMeasure.mm

        Picture.Add(_Plan)
        Picture.Add(_Cut)

    End Sub

    ''' <summary>
    ''' Clears the viewport, hands the same case to both parts and then lays them out through
    ''' Modify, so a caller needs only this one call for a new case.
    ''' </summary>
    Public Sub NewCase(ByVal GeoCase As Integer, ByVal DataElement As Data_Element) Implements IBRAGraphic.NewCase

        _Picture.Viewport.Clear()

        _Plan.NewCase(GeoCase, DataElement)
        _Cut.NewCase(GeoCase, DataElement)

        Modify()

    End Sub

    Public Sub Modify() Implements IBRAGraphic.Modify

        _Plan.Modify()
        _Cut.Modify()

        ' Places the cut 100 units right of the plan's right edge at the same height. With the
        ' plan at X 0 and width 500 and the cut at X 20, the shift is 0 - 20 + 500 + 100 = 580, so
        ' the cut starts at X 600. Both parts must be modified first so the bounds are current.
        _Cut.Move(_Plan.Bounds.X - _Cut.Bounds.X + _Plan.Bounds.Width + 100, 0)
        ' Reset and ZoomAll come after the move so the view fits the final layout of both parts.
        _Picture.Reset()
        _Picture.Viewport.ZoomAll()

    End Sub


    Public Sub Load_Setting()

        ' The stored font has four semicolon-separated fields: name, size, style as an integer and
        ' unit as an integer. Save_Setting writes the same layout.
        Dim s As String = CStr(Setting.GetValue("Graphic", "Font", "Arial; 10; 0; 3"))

        Try

            Dim p() As String = s.Split(";")

            ' A missing field or an unconvertible value throws inside the Try and falls back to
            ' Arial 10, so a damaged setting never stops loading.
            _Picture.Viewport.Font = New Font(p(0), CSng(p(1).Trim), CInt(p(2)), CInt(p(3).Trim))

        Catch

            _Picture.Viewport.Font = New Font("Arial", 10)

        End Try

    End Sub

    Public Sub Save_Setting()

        Dim s As String

        s = _Picture.Viewport.Font.Name
        s &= "; " & _Picture.Viewport.Font.Size.ToString
        ' Style and unit are written as their integer enum values so Load_Setting can rebuild the
        ' Font through CInt.
        s &= "; " & CType(_Picture.Viewport.Font.Style, Integer).ToString
        s &= "; " & CType(_Picture.Viewport.Font.Unit, Integer).ToString

        Setting.SetValue("Graphic", "Font", s)

    End Sub

End Class
#End Region

#Region "Graphic Rail"

''' <summary>
''' Rail Profile
''' </summary>
Public Class GraphicTailBearing
    Inherits vp_PartPicture
    Implements IBRAGraphic

    Private _DataElement As Data_Element
    Private _Rail As GraphicRail
    Private _HS_Screw As GraphicHS_Screw

    Public Sub New()
        _Rail = New GraphicRail()
        _HS_Screw = New GraphicHS_Screw()
    End Sub

    ''' <summary>
    ''' Children are added again after Clear on every case, so repeated calls do not stack
    ''' duplicates. Each child that implements IBRAGraphic then receives the same case.
    ''' </summary>
    Public Sub NewCase(ByVal GeoCase As Integer, ByVal DataElement As Data_Element) Implements IBRAGraphic.NewCase
        _DataElement = DataElement

        Clear()

        Add(_Rail)
        Add(_HS_Screw)


        For i As Integer = 0 To Collection.Count - 1
            If TypeOf Collection.Item(i) Is IBRAGraphic Then
                CType(Collection.Item(i), IBRAGraphic).NewCase(GeoCase, DataElement)
            End If
        Next
    End Sub

    Public Sub Modify() Implements IBRAGraphic.Modify

        If _DataElement Is Nothing Then
            Return
        End If

        ' When the element is cast into concrete, the whole part is hidden and Modify is not
        ' forwarded, so the children keep their previous geometry.
        If Not _DataElement.BRA.CastIntoConcrete Then
            Visible = True

            For i As Integer = 0 To Collection.Count - 1
                If TypeOf Collection.Item(i) Is IBRAGraphic Then
                    CType(Collection.Item(i), IBRAGraphic).Modify()
                End If
            Next

        Else
            Visible = False
        End If

    End Sub

End Class
''' <summary>
''' Rail Profile
''' </summary>
Public Class GraphicRail
    Inherits vp_PartPicture
    Implements IBRAGraphic

    Private _DataElement As Data_Element
    Private _BearingData As BearingData.BRARow
    Private _Rail As New vp_Polygon
    Private _BoltTop As New vp_Polygon
    Private _Bolt As New vp_RectangleP
    Private _BoltBottom As New vp_Polygon
    Private _AchorDisk As New vp_RectangleP
    Private _RG As RailGeo.RailRow

    Public Sub New()
    End Sub

    Public Sub NewCase(ByVal GeoCase As Integer, ByVal DataElement As Data_Element) Implements IBRAGraphic.NewCase

        _DataElement = DataElement
        Clear()

        Add(_Rail)

        Add(_BoltTop)
        Add(_Bolt)
        Add(_BoltBottom)

        Add(_AchorDisk)


        ' A polygon with fewer than 3 points is given 4 here so that Modify_Bolt can address
        ' points 0 to 3 by index. On later cases the existing points are kept.
        If _BoltTop.Count < 3 Then
            _BoltTop.CreatePoints(4)
        End If

        If _BoltBottom.Count < 3 Then
            _BoltBottom.CreatePoints(4)
        End If

    End Sub

    Public Sub Modify() Implements IBRAGraphic.Modify

        If _DataElement Is Nothing Then Return


        ' Selected is turned into a zero-based row index, so Selected 3 reads row 2. BRA_NONE
        ' falls back to the first bearing row.
        If _DataElement.BRA.Selected = Data_BRA.eBRA.BRA_NONE Then
            _BearingData = BRAData.Obj.Bearing(0)
        Else
            _BearingData = BRAData.Obj.Bearing(_DataElement.BRA.Selected - 1)
        End If
        ' The rail row is found by primary key, built as the prefix "HTA " plus the bearing's Rail
        ' value. If there is no match, the shapes keep their old geometry.
        _RG = CType(BRAData.Obj.RailGeo.Rows.Find("HTA " & _BearingData.Rail), RailGeo.RailRow)

        If _RG Is Nothing Then Return


        Modify_Rail()
        Modify_Bolt()

        ' Once both shapes are built, the whole part is lowered by the rail height h/10.
        Move(0, -_RG.h / 10)

        SetMinMax()

    End Sub

#Region "Screw"
    ''' <summary>
    ''' Rail
    ''' </summary>
    Private Sub Modify_Rail()

        Dim i0 As Integer = 5  ' Number of Points
        Dim i As Integer = 7   ' Number of Points

        ' d, w and z are cos 60°, sin 60° and tan 30°. A step such as (-d*y4, -y4*w) has length y4
        ' at 60°, and a step (dx, -dx*z) lies at 30° from horizontal.
        Dim d As Single = 0.5

        Dim w As Single = CType(Math.Sqrt(0.75), Single)
        Dim z As Single = CType(1 / Math.Sqrt(3), Single)

        With _RG


            Dim x1 As Single = .b / 10
            Dim y2 As Single = .h / 10
            Dim y4 As Single = .t / 10
            Dim x8 As Single = .b1 / 10
            Dim xR1 As Single = .R1 / 10
            Dim xR2 As Single = .R2 / 10

            ' Each allowance is a radius plus the thickness t, all divided by 10: with R1 = 100
            ' and t = 50, dy1 = 10 + 5 = 15. The straight runs are shortened by these amounts so
            ' the arcs and steps fit within the height h.
            Dim dy1 As Single = xR1 + y4
            Dim dy4 As Single = xR2 + y4

            With _Rail


                ' The outline is rebuilt from scratch on every call as one chain of steps, each
                ' relative to the previous point, starting at (0, 0).
                .Clear()
                .NewPoint(0, 0)
                .NewPointDelta(0, y2 - (dy1 + dy4))
                .CreateCurve(dy4, 0, -120, i)
                .NewPointDelta(x8 - 1.5 * dy4, -(x8 - 1.5 * dy4) * z)
                .NewPointDelta(-d * y4, -y4 * w)
                .NewPointDelta(-x8 + 1.5 * dy4, (x8 - 1.5 * dy4) * z)
                .CreateCurve(-d * xR2, -xR2 * w, 120, i)
                .NewPointDelta(0, -y2 + (dy1 + dy4))

                .CreateCurve(xR1, 0, 90, i0)
                ' This straight is the width x1 less one dy1 allowance for each of its two 90°
                ' arcs.
                .NewPointDelta(x1 - 2 * dy1, 0)
                .CreateCurve(0, xR1, 90, i0)

                .NewPointDelta(0, y2 - (dy1 + dy4))
                .CreateCurve(-xR2, 0, 120, i)
                .NewPointDelta(-x8 + 1.5 * dy4, -(x8 - 1.5 * dy4) * z)
                .NewPointDelta(-d * y4, y4 * w)
                .NewPointDelta(x8 - 1.5 * dy4, (x8 - 1.5 * dy4) * z)
                .CreateCurve(dy4 * d, -dy4 * w, -120, i)
                .NewPointDelta(0, -y2 + (dy1 + dy4))

                .CreateCurve(-dy1, 0, -90, i0)
                .NewPointDelta(-x1 + 2 * dy1, 0)
                .CreateCurve(0, dy1, -90, i0)


                ' Shifting left by half the width x1 centres the profile on x = 0, where the bolt
                ' shapes are centred too.
                .Move(-x1 / 2, dy1)

            End With

        End With

    End Sub

    ''' <summary>
    ''' Bolt
    ''' </summary>
    Private Sub Modify_Bolt()

        With _RG
            Dim doo As Single = .doo / 10
            Dim dou As Single = .dou / 10
            Dim d As Single = .d / 10
            Dim duo As Single = .duo / 10
            Dim duu As Single = .duu / 10

            Dim hb As Single = .hb / 10
            Dim ho As Single = .ho / 10
            Dim huo As Single = .huo / 10
            Dim huu As Single = .huu / 10

            ' The four bolt shapes stack downward from y = 0 through ho, the shaft, huo and huu,
            ' which together span hb. With hb = 100, ho = 10, huo = 10 and huu = 5, the shaft runs
            ' from -8.5 to -1 after the division by 10.
            With _BoltTop

                .SetPoint(0, 0, 0)
                .SetPointDelta(1, doo, 0)
                ' Point 2 steps inward by half the width difference, so the head narrows from doo
                ' to dou symmetrically about its centre.
                .SetPointDelta(2, -(doo - dou) / 2, -ho)
                .SetPointDelta(3, -dou, 0)
                ' The points are set absolutely just before this relative shift, so the centring
                ' on x = 0 does not build up across calls.
                .Move(-doo / 2, 0)

            End With

            With _Bolt
                .SetValueC(-d / 2, -hb + huo + huu, d, hb - ho - huo - huu)

            End With

            With _BoltBottom

                .SetPoint(0, 0, 0)
                .SetPointDelta(1, d, 0)
                ' The lower cone widens from the shaft diameter d to duo over the height huo and
                ' ends where the anchor disk starts.
                .SetPointDelta(2, (duo - d) / 2, -huo)
                .SetPointDelta(3, -duo, 0)
                .Move(-d / 2, -hb + huo + huu)

            End With

            With _AchorDisk
                .SetValueC(-duu / 2, -hb, duu, huu)
            End With

        End With

    End Sub

#End Region

End Class

''' <summary>
''' Nut (all data from nut gewinde)
''' </summary>
''' 
Public Class GraphicHS_Screw
    Inherits vp_PartPicture
    Implements IBRAGraphic

    Private _DataElement As Data_Element
    Private _BearingData As BearingData.BRARow
    Private _Contour As New vp_Polygon
    Private _ConLine As New vp_Line
    Private _Shaft_u As New vp_RectangleP
    Private _Shaft_o As New vp_Polygon
    Private _Disc As New vp_RectangleP
    Private _ScrewNut As New GraphicScrewNut
    Private _HSG As HSScrewGeo.HSScrewRow

    Public Sub New()
    End Sub

    Public Sub NewCase(ByVal GeoCase As Integer, ByVal DataElement As Data_Element) Implements IBRAGraphic.NewCase

        _DataElement = DataElement
        Clear()

        Add(_Contour)
        Add(_ConLine)

        Add(_Shaft_u)

        Add(_Disc)

        Add(_ScrewNut)

        Add(_Shaft_o)

    End Sub

    Public Sub Modify() Implements IBRAGraphic.Modify

        If _DataElement Is Nothing Then Return

        ' j lengthens the lower shaft and so raises the disc, the nut and the upper stub by the
        ' same amount.
        Dim j As Double = _DataElement.GetJoint()

        Dim P As ProfileGeo.BRARow

        If _DataElement.BRA.Selected = Data_BRA.eBRA.BRA_NONE Then
            _BearingData = BRAData.Obj.Bearing(0)
            P = BRAData.Obj.ProfilGeo(0)
        Else
            _BearingData = BRAData.Obj.Bearing(_DataElement.BRA.Selected - 1)
            P = BRAData.Obj.ProfilGeo(_DataElement.BRA.Selected - 1)
        End If

        ' The Bolt text is read by position. The part before the first "-" keys the screw-head
        ' table, the two characters after the first "M" give the thread size t, and "M" plus those
        ' two characters keys the screw table. For "X-M16" this gives "X", 16 and "M16", so the
        ' size must be exactly two characters.
        Dim bez As String = _BearingData.Bolt.Substring(0, _BearingData.Bolt.IndexOf("-"))
        Dim S As ScrewGeo.ScrewRow
        Dim t As Single = CSng(_BearingData.Bolt.Substring(_BearingData.Bolt.IndexOf("M") + 1, 2))

        _HSG = CType(BRAData.Obj.HSScrewGeo.Rows.Find(bez), HSScrewGeo.HSScrewRow)
        ' If either row is missing, every shape keeps its previous geometry.
        If _HSG Is Nothing Then Return

        S = CType(BRAData.Obj.ScrewGeo.Rows.Find(_BearingData.Bolt.Substring(_BearingData.Bolt.IndexOf("M"), 3)), ScrewGeo.ScrewRow)
        If S Is Nothing Then Return

        With _HSG

            Dim d1 As Single = .d1 / 10
            Dim d2 As Single = .d2 / 10
            Dim d3 As Single = .d3 / 10

            Dim y1 As Single
            Dim y2 As Single = .h1 / 10
            Dim y3 As Single = .h2 / 10
            Dim y4 As Single = .h3 / 10

            Dim a As Single = .a / 10
            Dim r As Single = .r / 10

            t /= 10

            ' Nut Geo zu Punkten
            With _Contour
                .Clear()
                .NewPoint(0, 0)
                .NewPointDelta(-y2, y2)
                .NewPointDelta(0, y3 - r)
                .CreateCurve(r, 0, -120, 7)

                ' dx is the horizontal run of each 30° slope: d2 less the top width d3, the two
                ' ledges a and 3r for the arcs, split over the two sides.
                Dim dx As Single = (d2 - d3 - 2 * a - 3 * r) / 2
                ' y1 is the height of the top face: y2 up the diagonal, y3 - r up the side,
                ' r·√0.75 added by the arc, dx/√3 down the slope, then y4 up.
                y1 = CType(y2 + y3 + y4 - dx / Math.Sqrt(3) - r * (1 - Math.Sqrt(0.75)), Single)

                .NewPointDelta(dx, -CType(dx / Math.Sqrt(3), Single))
                .NewPointDelta(a, 0)
                .NewPointDelta(0, y4)
                .NewPointDelta(d3, 0)
                .NewPointDelta(0, -y4)
                .NewPointDelta(a, 0)
                .NewPointDelta(dx, CType(dx / Math.Sqrt(3), Single))
                .CreateCurve(r / 2, -Math.Sqrt(0.75) * r, -120, 7)
                .NewPointDelta(0, -y3 + r)
                .NewPointDelta(-y2, -y2)

            End With

            ' The construction line spans the contour width d2 at height y2, starting where the
            ' first diagonal ends.
            _ConLine.SetValue(-y2, y2, d2 - y2, y2)

            ' d4 is the rail's hR2 less the head step y4, and y is the profile thickness. Together
            ' with j they set the length of the lower shaft.
            Dim d4 As Single = CType(BRAData.Obj.RailGeo.Rows.Find("HTA " & _BearingData.Rail), RailGeo.RailRow).hR2 / 10
            d4 = d4 - y4
            Dim y As Single = P.t / 10

            ' The shaft has width t and is centred on d1/2, which is the contour's axis before the
            ' final move.
            With _Shaft_u
                .SetValueC((d1 - t) / 2, y1, t, d4 + j + y)
            End With


            Dim tD As Single = S.d_disc / 10
            Dim h As Single = S.t_disc / 10

            With _Disc
                .SetValueC((d1 - tD) / 2, y1 + d4 + j + y, tD, h)
            End With

            With _ScrewNut

                ' Modify resets the nut's shapes before Move shifts them. Moving first would be
                ' overwritten by Modify.
                _ScrewNut.Modify(S)
                ' The nut sits on the disc with its base at y1 + d4 + j + y + h, centred by
                ' subtracting half its width min_e/10.
                _ScrewNut.Move((d1 - S.min_e / 10) / 2, CType(y1 + d4 + j + y + h, Single))

            End With

            ' Shaft oben
            Dim ax As Single = 0.2 ' Schrägen-Break

            ' The stub starts at the nut's top (its base plus S.m/10) and rises 0.3, then takes a
            ' 0.2 chamfer on each side, so its top is t - 0.4 wide.
            With _Shaft_o
                .Clear()
                .NewPoint((d1 - t) / 2, CType(y1 + d4 + j + y + h + S.m / 10, Single))
                .NewPointDelta(0, 0.3)
                .NewPointDelta(ax, ax)
                .NewPointDelta(t - 2 * ax, 0)
                .NewPointDelta(ax, -ax)
                .NewPointDelta(0, -0.3)
            End With


            ' The final shift centres the screw on x = 0 and lowers it by y2 + y3 + d4.
            Move(-d1 / 2, -y2 - y3 - d4)

        End With

    End Sub

End Class

#End Region


#Region " Nut Graphic "
''' <summary>
''' Screw Nut
''' </summary>
Public Class GraphicScrewNut
    Inherits vp_PartPicture

#Region " Properties "

    Private _Contour As New vp_RectangleP
    Private _LineLeft As New vp_Line
    Private _LineRight As New vp_Line

    ''' <summary>
    ''' The nut is a part inside another part, so a new viewport is passed on to each child shape to
    ''' keep them drawing with the nut.
    ''' </summary>
    Public Overrides Property Viewport() As vp_Viewport
        Get
            Return MyBase.Viewport
        End Get
        Set(ByVal value As vp_Viewport)

            MyBase.Viewport = value

            For i As Integer = 0 To Collection.Count - 1
                Collection.Item(i).Viewport = value
            Next

        End Set
    End Property

#End Region

    Public Sub New()


        Add(_Contour)
        Add(_LineLeft)
        Add(_LineRight)

    End Sub

    ''' <summary>
    ''' Builds the nut at the origin as a rectangle min_e/10 wide and m/10 high, with vertical lines
    ''' at one quarter and three quarters of the width. The caller moves it into place afterwards.
    ''' </summary>
    Public Sub Modify(ByVal SG As ScrewGeo.ScrewRow)

        Dim e As Single = SG.min_e / 10
        Dim m As Single = SG.m / 10

        _Contour.SetValueC(0, 0, e, m)

        _LineLeft.SetValue(e / 4, 0, e / 4, m)
        _LineRight.SetValue(3 * e / 4, 0, 3 * e / 4, m)

    End Sub

End Class
#End Region
