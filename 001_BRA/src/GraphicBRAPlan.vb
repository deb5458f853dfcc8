' Builds the plan view of the element as a composite picture made of the profile rectangle, two
' reinforcement shapes, the tail and front bearings and two force arrows. NewCase must run first:
' it stores the data element and geometry case, chooses the reinforcement shape type and fixes the
' child order. Modify then sizes and places every child from the BRAData tables, does nothing
' while no element is set, and finally offsets the whole group. vp_StirrupReinforcementRectangle
' draws the stirrup shape used for geometry cases 5 and 9.
Imports SellaVia, ViewGraphic
Public Class GraphicBRAPLAN
    Inherits vp_PartPicture
    Implements IBRAGraphic

    Private _DataElement As Data_Element
    Private _GeoCase As Integer
    Private _BRA As New vp_RectangleP
    ''' <summary>
    ''' Holds two shapes whose concrete type depends on the geometry case: stirrups for cases 5 and
    ''' 9, plain rectangles otherwise.
    ''' </summary>
    Private _Reinforcement(1) As vp_ViewBase
    Private _TailBearing As New GraphicTailBearing
    Private _FontBearing As New GraphicFontBearing

    Public ReadOnly Property Element() As vp_RectangleP
        Get
            Return _BRA
        End Get
    End Property
    Public ReadOnly Property ReinforcementRectangle1() As System.Drawing.RectangleF
        Get
            Return _Reinforcement(0).Bounds
        End Get
    End Property
    Public ReadOnly Property ReinforcementRectangle2() As System.Drawing.RectangleF
        Get
            Return _Reinforcement(1).Bounds
        End Get
    End Property

    Public Sub New()
        MyBase.New()

        _BRA.FillColor = Color.SteelBlue

        ' Fills the reinforcement slots so that ReinforcementRectangle1 and 2 return bounds even
        ' before NewCase runs.
        For i As Integer = 0 To _Reinforcement.GetUpperBound(0)
            _Reinforcement(i) = New vp_RectangleP
        Next
    End Sub

    Public Sub NewCase(ByVal GeoCase As Integer, ByVal DataElement As Data_Element) Implements IBRAGraphic.NewCase
        _DataElement = DataElement
        _GeoCase = GeoCase

        Clear()
        Add(_BRA)

        ' Modify casts these slots according to _GeoCase, so the shape type chosen here must match
        ' the case stored above.
        Select Case GeoCase
            Case 5, 9
                For i As Integer = 0 To _Reinforcement.GetUpperBound(0)
                    _Reinforcement(i) = New vp_StirrupReinforcementRectangle
                Next
            Case Else
                For i As Integer = 0 To _Reinforcement.GetUpperBound(0)
                    _Reinforcement(i) = New vp_RectangleP
                Next
        End Select
        Add(_Reinforcement(0))
        Add(_Reinforcement(1))
        Add(_TailBearing)
        _TailBearing.NewCase(GeoCase, _DataElement)
        Add(_FontBearing)
        _FontBearing.NewCase(GeoCase, _DataElement)


        ' The two arrows must be added last, because Modify finds them as the last two collection
        ' items. The first one added is labelled "D" and the second "Z".
        Dim NormForce_Z As New vp_Arrow(Viewport)
        Add(NormForce_Z)
        Dim NormForce_D As New vp_Arrow(Viewport)
        Add(NormForce_D)

    End Sub

    Public Sub Modify() Implements IBRAGraphic.Modify
        If _DataElement IsNot Nothing Then
            Dim Joint As Double = _DataElement.GetJoint()

            Dim BRADataRow As ProfileGeo.BRARow
            Dim BRALength As Double

            ' With no selection, the first table row is used and the length is either the special
            ' length / 10 or a fixed 50.
            If _DataElement.BRA.Selected = Data_BRA.eBRA.BRA_NONE Then
                BRADataRow = BRAData.Obj.ProfilGeo(0)
                If _DataElement.BRA.LengthType = Data_BRA.eBRALengthType.Special Then
                    BRALength = _DataElement.BRA.SpecialLength / 10
                Else
                    BRALength = CDbl(50)
                End If
            Else
                BRADataRow = BRAData.Obj.ProfilGeo(_DataElement.BRA.Selected - 1)
                BRALength = _DataElement.BRA.Length / 10
            End If


            _BRA.SetValueC(0, 0, BRALength, BRADataRow.h / 10)

            Dim BRABalustradeRow As Balustrade.BRARow
            If _DataElement.BRA.Selected = Data_BRA.eBRA.BRA_NONE Then
                BRABalustradeRow = BRAData.Obj.Balustrade(0)
            Else
                BRABalustradeRow = BRAData.Obj.Balustrade(_DataElement.BRA.Selected - 1)
            End If
            Dim geo As IGeoValue = _DataElement.GeoValue
            ' The bar offset is the larger of uR + i + Cnom and te. For example, uR = 30, i = 100
            ' and Cnom = 25 give 155; against te = 120 this yields 155, and 15.5 after scaling.
            Dim aBRA As Double = Math.Max(BRABalustradeRow.uR + BRABalustradeRow.i + _DataElement.Reinforcement.Cnom, CDbl(BRABalustradeRow.te))
            Select Case _GeoCase
                Case 5, 9
                    With CType(_Reinforcement(0), vp_StirrupReinforcementRectangle)
                        ' Each stirrup is 7*ds wide and h + lb_gew high with bar size ds. The
                        ' second one starts at uR + i - ds, so both bars sit inside the span i.
                        .SetValue(New vp_Point(BRABalustradeRow.uR / 10, 0), 7 * BRABalustradeRow.ds / 10, (BRADataRow.h + BRABalustradeRow.lb_gew) / 10, BRABalustradeRow.ds / 10)
                        ' Shifts each stirrup by -2.5 scaled ds in x and by half the profile
                        ' height in y. Drive then receives the top centre of the bounds and
                        ' geo.AlfaLot, and the stirrup is hidden.
                        .Move(-5 * BRABalustradeRow.ds / 20, BRADataRow.h / 20)
                        .Drive(New vp_Point(CDbl(.Bounds.Left + .Bounds.Width / 2), CDbl(.Bounds.Top)), geo.AlfaLot)
                        .Visible = False
                    End With
                    With CType(_Reinforcement(1), vp_StirrupReinforcementRectangle)
                        .SetValue(New vp_Point((BRABalustradeRow.uR + BRABalustradeRow.i - BRABalustradeRow.ds) / 10, 0), 7 * BRABalustradeRow.ds / 10, (BRADataRow.h + BRABalustradeRow.lb_gew) / 10, BRABalustradeRow.ds / 10)
                        .Move(-5 * BRABalustradeRow.ds / 20, BRADataRow.h / 20)
                        .Drive(New vp_Point(CDbl(.Bounds.Left + .Bounds.Width / 2), CDbl(.Bounds.Top)), geo.AlfaLot)
                        .Visible = False
                    End With
                Case Else
                    ' For Balustrade the bars start at y = 0. For RoofParapet they start at h -
                    ' lb_gew, so their far end meets the profile height. Any other implementation
                    ' leaves the bar rectangles unchanged.
                    Select Case _DataElement.BRA.Implementation

                        Case Data_BRA.eBRAImplementation.Balustrade
                            CType(_Reinforcement(0), vp_RectangleP).SetValueC((BRABalustradeRow.uR / 10), 0, (BRABalustradeRow.ds / 10), (BRABalustradeRow.lb_gew / 10))
                            CType(_Reinforcement(1), vp_RectangleP).SetValueC((BRABalustradeRow.uR + BRABalustradeRow.i - BRABalustradeRow.ds) / 10, 0, (BRABalustradeRow.ds / 10), (BRABalustradeRow.lb_gew / 10))

                        Case Data_BRA.eBRAImplementation.RoofParapet
                            CType(_Reinforcement(0), vp_RectangleP).SetValueC((BRABalustradeRow.uR / 10), (-BRABalustradeRow.lb_gew / 10) + BRADataRow.h / 10, (BRABalustradeRow.ds / 10), (BRABalustradeRow.lb_gew / 10))
                            CType(_Reinforcement(1), vp_RectangleP).SetValueC((BRABalustradeRow.uR + BRABalustradeRow.i - BRABalustradeRow.ds) / 10, (-BRABalustradeRow.lb_gew / 10) + BRADataRow.h / 10, (BRABalustradeRow.ds / 10), (BRABalustradeRow.lb_gew / 10))
                    End Select
            End Select

            _TailBearing.Modify()
            ' Places the tail bearing 6.5 before the end of the profile length and at -Joint
            ' vertically.
            _TailBearing.Move(BRALength - CDbl(6.5), -Joint)

            _FontBearing.Modify()
            ' Places the front bearing at the bar offset plus the non-negative part of aB plus the
            ' pressure support distance. The final group offset of -aBRA/10 cancels the bar
            ' offset.
            _FontBearing.Move(Math.Max(CDbl(0), geo.aB) + CDbl(aBRA / 10) + _DataElement.GeoValue.DistancePressuresupport, -Joint)

            Dim Count As Integer = Collection.Count
            ' Count - 2 is the first arrow added in NewCase. It points at the top centre of the
            ' front bearing and is labelled "D".
            Dim NormForce As vp_Arrow = Collection.Item(Count - 2)
            NormForce.SetValueWithText(_FontBearing.Bounds.Left + _FontBearing.Bounds.Width / 2, _FontBearing.Bounds.Top, 20, 270, "D", 1, 0)
            NormForce.Tag = "D"
            ' Both arrows are hidden when the element is cast into concrete.
            If _DataElement.BRA.CastIntoConcrete Then
                NormForce.Visible = False
            Else
                NormForce.Visible = True
            End If

            NormForce = Collection.Item(Count - 1)
            ' The "Z" arrow starts 20 beyond -Joint, in line with the tail bearing position.
            NormForce.SetValueWithText(BRALength - 6.5, -Joint - 20, 20, 90, "Z", 1, 0, True)
            NormForce.Tag = "Z"
            If _DataElement.BRA.CastIntoConcrete Then
                NormForce.Visible = False
            Else
                NormForce.Visible = True
            End If

            ' Cases 7 to 9 take the vertical offset as Joint - h0 from their own geometry type,
            ' and every other case uses geo.d. The cast fails if GeoValue is not that case's type.
            Select Case _DataElement.GeoCase
                Case 7
                    Move(-aBRA / 10, Joint - DirectCast(_DataElement.GeoValue, GeoValueCase7).h0)
                Case 8
                    Move(-aBRA / 10, Joint - DirectCast(_DataElement.GeoValue, GeoValueCase8).h0)
                Case 9
                    Move(-aBRA / 10, Joint - DirectCast(_DataElement.GeoValue, GeoValueCase9).h0)
                Case Else
                    Move(-aBRA / 10, geo.d)
            End Select

        End If
    End Sub

End Class

''' <summary>
''' Polygon outline of a bent stirrup bar of size ds.
''' </summary>
Public Class vp_StirrupReinforcementRectangle
    Inherits vp_Polygon

    Public Sub New()
        MyBase.New()
    End Sub

    Public Overridable Overloads Sub SetValue(ByVal BasisPoint As vp_Point, ByVal Width As Single, ByVal Height As Single, ByVal ds As Single)
        Const inter As Integer = 5

        ' Outer bends use delta 2*ds and return bends 3*ds. With ds = 1, the straight runs are
        ' Width - 6 and Height - 6.
        Dim _r As Single = 2 * ds, d As Single = 3 * ds
        Clear()

        ' The trace starts at a hook leg 5*ds long. It runs around the outer edge, steps ds
        ' across, and returns around the inner edge the opposite way.
        NewPoint(BasisPoint.X, BasisPoint.Y + d + 5 * ds)
        NewPointDelta(ds, 0)
        NewPointDelta(0, -5 * ds)
        CreateCurve(_r, 0, 90, inter)           ' Kurve links oben
        NewPointDelta(Width - 2 * d, 0)
        CreateCurve(0, _r, 90, inter)           ' Kurve rechts oben
        NewPointDelta(0, Height - 2 * d)
        CreateCurve(-_r, 0, 90, inter)          ' Kurve rechts unten
        NewPointDelta(-Width + 2 * d, 0)
        CreateCurve(0, -_r, 90, inter)          ' Kurve links unten
        NewPointDelta(0, -Height + 2 * d + 5 * ds)
        NewPointDelta(-ds, 0)
        NewPointDelta(0, Height - 2 * d - 5 * ds)
        CreateCurve(d, 0, -90, inter)           ' Kurve links oben
        NewPointDelta(Width - 2 * d, 0)
        CreateCurve(0, -d, -90, inter)           ' Kurve rechts oben
        NewPointDelta(0, -Height + 2 * d)
        CreateCurve(-d, 0, -90, inter)          ' Kurve rechts unten
        NewPointDelta(-Width + 2 * d, 0)
        CreateCurve(0, d, -90, inter)          ' Kurve links unten
    End Sub

End Class
