' Draws the cross-section of a balustrade profile on a slab, with the BRA part, the line and wind
' loads, and two sets of dimension lines, all built from viewport picture objects. One instance of
' each sub-picture is created as a field and passed by reference to the loads, dimension-line and
' detail pictures, which read the live points and bounds of the others. NewCase must run first for
' a geometry case and data element. Modify then recomputes the coordinates, walking the children
' in the order they were added, so each picture that reads another's geometry is updated after it.
Imports SellaVia.Language
Imports ViewGraphic
Imports SellaVia

''' <summary>
''' Public entry point; the nested picture classes are private, so outside code reaches them only
''' through the properties and methods below.
''' </summary>
Public Class GraphicCUT
    Inherits vp_PartPicture
    Implements IBRAGraphic


    ''' <summary>
    ''' Stays Nothing until NewCase runs; Modify and Modify_BRA test it and do nothing before then.
    ''' </summary>
    Private _DataElement As Data_Element
    Private _GeoCase As Integer
    Private _Slab As GraphicCUT_Slab = New GraphicCUT_Slab
    Private _Balustrade As GraphicCUT_Balustrade = New GraphicCUT_Balustrade
    Private _BRA As GraphicBRAPLAN = New GraphicBRAPLAN
    ''' <summary>
    ''' VB runs field initialisers in declaration order, so _Balustrade already exists when it is
    ''' passed here; moving this line above the _Balustrade field would hand Nothing to the wind
    ''' load.
    ''' </summary>
    Private _Loads As GraphicCUT_Loads = New GraphicCUT_Loads(_Balustrade)
    ''' <summary>
    ''' Both dimension pictures receive the same instances that are added to this picture, so they
    ''' measure the objects actually drawn rather than separate geometry.
    ''' </summary>
    Private _DLine As GraphicCUT_DLine = New GraphicCUT_DLine(_Slab, _Balustrade, _BRA, _Loads)
    Private _DLineDetail As GraphicCUT_DLineDetail = New GraphicCUT_DLineDetail(_Slab, _Balustrade, _BRA, _Loads)


    ''' <summary>
    ''' The three visibility switches forward to the child pictures; they change only whether that
    ''' child is drawn, not whether Modify recomputes it.
    ''' </summary>
    Public Property DLineVisible() As Boolean
        Get
            Return _DLine.Visible
        End Get
        Set(ByVal value As Boolean)
            _DLine.Visible = value
        End Set
    End Property
    Public Property DLineDetailVisible() As Boolean
        Get
            Return _DLineDetail.Visible
        End Get
        Set(ByVal value As Boolean)
            _DLineDetail.Visible = value
        End Set
    End Property
    Public Property LoadsVisible() As Boolean
        Get
            Return _Loads.Visible
        End Get
        Set(ByVal value As Boolean)
            _Loads.Visible = value
        End Set
    End Property
    ''' <summary>
    ''' Both extents are recomputed on every read from the detail picture's dimension lines, so they
    ''' reflect the last Modify and need NewCase to have filled those lines.
    ''' </summary>
    Public ReadOnly Property MaxViewDLineDetail() As MyPointF
        Get
            Return _DLineDetail.MaxViewDLineDetail
        End Get
    End Property
    Public ReadOnly Property MinViewDLineDetail() As MyPointF
        Get
            Return _DLineDetail.MinViewDLineDetail
        End Get
    End Property


    ''' <summary>
    ''' Rebuilds the picture for a new geometry case: Clear drops the children, the same six
    ''' instances are added back, and each one that implements IBRAGraphic is then told the case and
    ''' data element.
    ''' </summary>
    Public Sub NewCase(ByVal GeoCase As Integer, ByVal DataElement As Data_Element) Implements IBRAGraphic.NewCase
        Clear()
        _DataElement = DataElement
        _GeoCase = GeoCase
        ' This add order is also the order Modify walks: slab, balustrade, BRA and loads must come
        ' before the dimension pictures, and the balustrade must come before the loads because the
        ' wind arrow is sized from the balustrade polygon.
        Add(_Slab)
        Add(_Balustrade)
        Add(_BRA)
        Add(_Loads)
        Add(_DLine)
        Add(_DLineDetail)
        ' The detail dimensions start hidden for every new case, so a DLineDetailVisible value set
        ' before NewCase is lost and must be applied again afterwards.
        _DLineDetail.Visible = False
        ' The TypeOf test skips any child that does not implement IBRAGraphic instead of failing
        ' on the cast.
        For i = 0 To Collection.Count - 1
            If TypeOf Collection.Item(i) Is IBRAGraphic Then
                CType(Collection.Item(i), IBRAGraphic).NewCase(GeoCase, DataElement)
            End If
        Next

    End Sub

    ''' <summary>
    ''' Recomputes every child in collection order and only then calls SetMinMax, so the extents are
    ''' taken from the updated geometry.
    ''' </summary>
    Public Sub Modify() Implements IBRAGraphic.Modify
        If Me._DataElement Is Nothing Then Exit Sub
        For i = 0 To Collection.Count - 1
            If TypeOf Collection.Item(i) Is IBRAGraphic Then
                CType(Collection.Item(i), IBRAGraphic).Modify()
            End If
        Next
        SetMinMax()
    End Sub

    ''' <summary>
    ''' Lighter refresh that recomputes only the BRA part and the slab, then calls Move on both with
    ''' the X of balustrade point 0; loads and dimension lines keep their previous positions until a
    ''' full Modify.
    ''' </summary>
    Public Sub Modify_BRA()
        If _DataElement Is Nothing Then Exit Sub
        _BRA.Modify()
        _BRA.Move(_Balustrade(0).X, 0)
        _Slab.Modify()
        _Slab.Move(_Balustrade(0).X, 0)
    End Sub


    ''' <summary>
    ''' Slab drawn as a light grey rectangle whose left and top edges are overdrawn with wider
    ''' border lines; its size depends on the selected BRA part and on whether that part is cast
    ''' into concrete.
    ''' </summary>
    Private Class GraphicCUT_Slab
        Inherits vp_PartPicture
        Implements IBRAGraphic

        Private _Slab As vp_RectangleP = New vp_RectangleP
        Private _BorderLeft As vp_Line = New vp_Line 'Descriptive line outline on the left
        Private _BorderTop As vp_Line = New vp_Line 'Descriptive line outline on the top
        Private _GeoCase As Integer
        Private _DataElement As Data_Element

        Public ReadOnly Property Rectangle() As vp_RectangleP
            Get
                Return _Slab
            End Get
        End Property

        ''' <summary>
        ''' Re-adds the same three objects and reapplies colour and line widths; the rectangle's
        ''' size and position are left to Modify.
        ''' </summary>
        Public Sub NewCase(ByVal GeoCase As Integer, ByVal DataElement As Data_Element) Implements IBRAGraphic.NewCase

            _GeoCase = GeoCase
            _DataElement = DataElement
            Clear()
            Add(_Slab)
            _Slab.FillColor = Color.LightGray
            _Slab.LineColor = Color.LightGray
            Add(_BorderLeft)
            _BorderLeft.SetLineWidth(2.0!, 0.35!)
            Add(_BorderTop)
            _BorderTop.SetLineWidth(2.0!, 0.35!)

        End Sub
        ''' <summary>
        ''' Shadows the base method so the border lines follow the rectangle: with corner (AX, AY)
        ''' and size (cx, cy), the top border runs along Y = AY + cy and the left border along X =
        ''' AX. For SetValueC(0, 0, 55, 47) the top border goes from (0, 47) to (55, 47) and the
        ''' left one from (0, 0) to (0, 47).
        ''' </summary>
        Public Shadows Sub SetValueC(ByVal AX As Double, ByVal AY As Double, ByVal cx As Double, ByVal cy As Double)
            _Slab.SetValueC(AX, AY, cx, cy)
            _BorderTop.SetValue(AX, AY + cy, AX + cx, AY + cy)
            _BorderLeft.SetValue(AX, AY, AX, AY + cy)
        End Sub
        ''' <summary>
        ''' Sizes the rectangle at the origin from table data and the geometry values, then moves it
        ''' into place for the current case.
        ''' </summary>
        Public Sub Modify() Implements IBRAGraphic.Modify
            Dim wo = _DataElement.GetJoint
            Dim edgeRight = 100.0
            ' edgeBottom is the fixed part of the rectangle's height; Concrete is added to it only
            ' for parts cast into concrete.
            Dim edgeBottom = 30.0
            Dim Concrete As Double = 0
            Dim OffsetX As Double = 0
            Dim slabthick As Double = 0.0

            'ciment fibre part placed in the slab

            If _DataElement.BRA.Selected = Data_BRA.eBRA.BRA_NONE Then
                ' With no BRA part selected, the first table row and a fixed offset of 50 are
                ' used.
                slabthick = BRAData.Obj.Balustrade(0).te / 10.0!
                OffsetX = 50.0
            Else
                ' Otherwise the selected enum value minus one indexes the table, and the offset is
                ' the BRA length divided by ten, the same factor applied to the table thickness.
                slabthick = BRAData.Obj.Balustrade(_DataElement.BRA.Selected - 1).te / 10.0!
                OffsetX = _DataElement.BRA.Length / 10.0
            End If
            slabthick += CType(_DataElement.GeoValue, IGeoValue).aB

            ' Worked example: Length 300 gives OffsetX 30; te 200 gives 20, plus aB 5 gives
            ' slabthick 25; edgeRight = 30 − 25 + 50 = 55.
            edgeRight = OffsetX - slabthick + 50.0

            'montage element part placed in the slab

            If _DataElement.BRA.CastIntoConcrete Then
                ' The slab grows in height only when the part is cast into concrete, by the
                ' profile h over ten plus wo plus 3. For example, h 120 and wo 2 give Concrete 17
                ' and a total height of 30 + 17 = 47. Otherwise Concrete stays 0 and the height is
                ' edgeBottom alone.
                If _DataElement.BRA.Selected = Data_BRA.eBRA.BRA_NONE Then
                    Concrete = BRAData.Obj.ProfilGeo(0).h / 10.0!
                Else
                    Concrete = BRAData.Obj.ProfilGeo(_DataElement.BRA.Selected - 1).h / 10.0!
                End If
                Concrete += wo + 3.0
            End If

            ' Drawn at the origin first so that the Move calls below place it purely by the case
            ' offsets.
            SetValueC(0.0, 0.0, edgeRight, edgeBottom + Concrete)

            ' The horizontal offset is b; it is b + k1 for cases 2, 3, 4 and 6, and −k for case 9.
            ' The vertical offset is d − wo − edgeBottom for cases 1 to 6 and −h0 − edgeBottom for
            ' cases 7 to 9. Each CType needs GeoValue to be the matching case class, or it throws
            ' an InvalidCastException; a case outside 1 to 9 leaves the slab at the origin.
            Select Case _GeoCase
                Case 1
                    With CType(_DataElement.GeoValue, GeoValueCase1)
                        Move(.b, .d - wo - edgeBottom)
                    End With
                Case 2
                    With CType(_DataElement.GeoValue, GeoValueCase2)
                        Move(.b + .k1, .d - wo - edgeBottom)
                    End With
                Case 3
                    With CType(_DataElement.GeoValue, GeoValueCase3)
                        Move(.b + .k1, .d - wo - edgeBottom)
                    End With
                Case 4
                    With CType(_DataElement.GeoValue, GeoValueCase4)
                        Move(.b + .k1, .d - wo - edgeBottom)
                    End With
                Case 5
                    With CType(_DataElement.GeoValue, GeoValueCase5)
                        Move(.b, .d - wo - edgeBottom)
                    End With
                Case 6
                    With CType(_DataElement.GeoValue, GeoValueCase6)
                        Move(.b + .k1, .d - wo - edgeBottom)
                    End With
                Case 7
                    With CType(_DataElement.GeoValue, GeoValueCase7)
                        Move(.b, -.h0 - edgeBottom)
                    End With
                Case 8
                    With CType(_DataElement.GeoValue, GeoValueCase8)
                        Move(.b, -.h0 - edgeBottom)
                    End With
                Case 9
                    With CType(_DataElement.GeoValue, GeoValueCase9)
                        Move(-.k, -.h0 - edgeBottom)
                    End With
            End Select
        End Sub
    End Class

    ''' <summary>
    ''' Balustrade cross-section as a closed polygon whose corners depend on the case, plus a
    ''' railing drawn as a vertical line ending under a circle.
    ''' </summary>
    Private Class GraphicCUT_Balustrade
        Inherits vp_PartPicture
        Implements IBRAGraphic

        ''' <summary>
        ''' Circle radius; the railing line stops this distance below the circle centre, so it ends
        ''' on the circle's lower edge.
        ''' </summary>
        Private _RailingRadius As Double = 2.5
        Private _Balustrade As vp_Polygon
        Private _Railing_Line As vp_Line
        Private _Railing_Circle As vp_Circle
        Private _GeoCase As Integer
        Private _DataElement As Data_Element

        'profil part
        Default Public ReadOnly Property Point(ByVal Index As Integer) As vp_Point
            Get
                Return _Balustrade.Point(Index)
            End Get
        End Property
        Public ReadOnly Property BalustradePolygon() As vp_Polygon
            Get
                Return _Balustrade
            End Get
        End Property
        Public ReadOnly Property RailingPoint() As vp_Point
            Get
                Return _Railing_Circle.MPoint
            End Get
        End Property

        ''' <summary>
        ''' Creates a fresh polygon, line and circle for each case and sizes the polygon to exactly
        ''' the number of corners its SetGeoCaseN writes.
        ''' </summary>
        Public Sub NewCase(ByVal GeoCase As Integer, ByVal DataElement As Data_Element) Implements IBRAGraphic.NewCase
            _GeoCase = GeoCase
            _DataElement = DataElement
            Clear()
            ' The previous polygon is disposed and replaced; the other pictures always reach it
            ' through BalustradePolygon or the default property, so they see the new one.
            If _Balustrade IsNot Nothing Then
                _Balustrade.Dispose()
                _Balustrade = Nothing
            End If
            _Balustrade = New vp_Polygon
            Add(_Balustrade)
            _Balustrade.SetLineWidth(2.0!, 0.35!)
            _Balustrade.FillColor = Color.PaleTurquoise
            _Railing_Line = New vp_Line
            _Railing_Circle = New vp_Circle
            Add(_Railing_Line)
            Add(_Railing_Circle)
            ' The counts per case are 4, 8, 10, 10, 5, 14, 4, 6 and 5 corners, one more than the
            ' highest index set in SetGeoCase1 to SetGeoCase9. Changing a profile means changing
            ' its count here to match. For a case outside 1 to 9, no corners are created and
            ' Modify sets nothing.
            Select Case _GeoCase
                Case 1
                    _Balustrade.CreatePoints(4)
                Case 2
                    _Balustrade.CreatePoints(8)
                Case 3
                    _Balustrade.CreatePoints(10)
                Case 4
                    _Balustrade.CreatePoints(10)
                Case 5
                    _Balustrade.CreatePoints(5)
                Case 6
                    _Balustrade.CreatePoints(14)
                Case 7
                    _Balustrade.CreatePoints(4)
                Case 8
                    _Balustrade.CreatePoints(6)
                Case 9
                    _Balustrade.CreatePoints(5)
            End Select
        End Sub

        ''' <summary>
        ''' Dispatches to the per-case builder; every builder puts corner 0 at the origin, so the
        ''' profile is positioned relative to that corner and the slab and loads are placed around
        ''' it.
        ''' </summary>
        Public Sub Modify() Implements IBRAGraphic.Modify
            Select Case _GeoCase
                Case 1
                    SetGeoCase1()
                Case 2
                    SetGeoCase2()
                Case 3
                    SetGeoCase3()
                Case 4
                    SetGeoCase4()
                Case 5
                    SetGeoCase5()
                Case 6
                    SetGeoCase6()
                Case 7
                    SetGeoCase7()
                Case 8
                    SetGeoCase8()
                Case 9
                    SetGeoCase9()
            End Select
        End Sub

        ''' <summary>
        ''' Rectangle traced from the origin with steps (−k, 0), (0, h) and (k, 0), giving corners
        ''' (0,0), (−k,0), (−k,h) and (0,h). The railing stands at the middle of the top edge, X =
        ''' −k + k/2 = −k/2, and the circle centre is at h + d + hh − h = d + hh. For example, d 20
        ''' and hh 100 put the centre at 120 and the line's end at 117.5.
        ''' </summary>
        Private Sub SetGeoCase1()
            With CType(_DataElement.GeoValue, GeoValueCase1)
                'profil part
                _Balustrade.SetPoint(0, 0, 0)
                _Balustrade.SetPointDelta(1, -.k, 0)
                _Balustrade.SetPointDelta(2, 0, .h)
                _Balustrade.SetPointDelta(3, .k, 0)

                'railing part
                _Railing_Line.SetValue(_Balustrade.Point(2).X + .k / 2, _Balustrade.Point(2).Y, _
                            _Balustrade.Point(2).X + .k / 2, _Balustrade.Point(2).Y + .d + .hh - .h - _RailingRadius)
                _Railing_Circle.SetValue(_Balustrade.Point(2).X + .k / 2, _
                            _Balustrade.Point(2).Y + .d + .hh - .h, _RailingRadius)
            End With
        End Sub
        ''' <summary>
        ''' Same rectangle as case 1. From corner 3 at (0, h), the path then drops to h0 + h1, steps
        ''' right by k1, down by h1 and back by k1, so corners 4 to 7 outline a second part from Y =
        ''' h0 to h0 + h1 on the positive X side. The railing is placed exactly as in case 1.
        ''' </summary>
        Private Sub SetGeoCase2()
            With CType(_DataElement.GeoValue, GeoValueCase2)
                'profil part
                _Balustrade.SetPoint(0, 0, 0)
                _Balustrade.SetPointDelta(1, -.k, 0)
                _Balustrade.SetPointDelta(2, 0, .h)
                _Balustrade.SetPointDelta(3, .k, 0)
                _Balustrade.SetPointDelta(4, 0, -.h + .h0 + .h1)
                _Balustrade.SetPointDelta(5, .k1, 0)
                _Balustrade.SetPointDelta(6, 0, -.h1)
                _Balustrade.SetPointDelta(7, -.k1, 0)

                'railing part
                _Railing_Line.SetValue(_Balustrade.Point(2).X + .k / 2, _Balustrade.Point(2).Y, _
                            _Balustrade.Point(2).X + .k / 2, _Balustrade.Point(2).Y + .d + .hh - .h - _RailingRadius)
                _Railing_Circle.SetValue(_Balustrade.Point(2).X + .k / 2, _
                            _Balustrade.Point(2).Y + .d + .hh - .h, _RailingRadius)
            End With
        End Sub
        ''' <summary>
        ''' Corners 1 to 5 give a profile with a sloped top edge: corner 4 sits at (−k − k2, h) and
        ''' corner 5 at (0, h − h4). Corner 6 is set absolutely from corner 0, so corners 6 to 9
        ''' form the same k1 by h1 part as in case 2. Because the top is sloped, the railing line
        ''' starts on the edge from corner 5 to corner 4, at the Y that Geo.Interpolation gives for
        ''' X = −k/2. Its top is measured from corner 0, so the circle centre is again at d + hh.
        ''' </summary>
        Private Sub SetGeoCase3()
            With CType(_DataElement.GeoValue, GeoValueCase3)
                'profil part
                _Balustrade.SetPoint(0, 0, 0)
                _Balustrade.SetPointDelta(1, -.k, 0)
                _Balustrade.SetPointDelta(2, 0, .h - .h2 - .h3)
                _Balustrade.SetPointDelta(3, -.k2, .h2)
                _Balustrade.SetPointDelta(4, 0, .h3)
                _Balustrade.SetPointDelta(5, .k2 + .k, -.h4)
                _Balustrade.SetPoint(6, _Balustrade.Point(0).X, _Balustrade.Point(0).Y + .h0 + .h1)
                _Balustrade.SetPointDelta(7, .k1, 0)
                _Balustrade.SetPointDelta(8, 0, -.h1)
                _Balustrade.SetPointDelta(9, -.k1, 0)

                'railing part
                _Railing_Line.SetValue(_Balustrade.Point(2).X + .k / 2, Geo.Interpolation(_Balustrade.Point(5).X, _
                            _Balustrade.Point(5).Y, _Balustrade.Point(4).X, _Balustrade.Point(4).Y, _Balustrade.Point(5).X - .k / 2), _
                            _Balustrade.Point(2).X + .k / 2, _Balustrade.Point(0).Y + .d + .hh - _RailingRadius)
                _Railing_Circle.SetValue(_Balustrade.Point(2).X + .k / 2, _Balustrade.Point(0).Y + .d + .hh, _RailingRadius)
            End With
        End Sub
        ''' <summary>
        ''' The left side is stepped: corner 1 at (−k − k2, h2), corner 2 at (−k − k2, h2 + h3) and
        ''' corner 3 at (−k, h2 + h3 + h4). Corner 4 is then forced to Y = h directly above corner
        ''' 3, and corner 5 closes the top at (0, h). Corners 6 to 9 repeat the k1 by h1 part. The
        ''' railing rises from the middle of the top edge starting at corner 4, with the circle
        ''' centre at d + hh.
        ''' </summary>
        Private Sub SetGeoCase4()
            With CType(_DataElement.GeoValue, GeoValueCase4)
                'profil part
                _Balustrade.SetPoint(0, 0, 0)
                _Balustrade.SetPointDelta(1, -.k - .k2, .h2)
                _Balustrade.SetPointDelta(2, 0, .h3)
                _Balustrade.SetPointDelta(3, .k2, .h4)
                _Balustrade.SetPoint(4, _Balustrade.Point(3).X, _Balustrade.Point(0).Y + .h)
                _Balustrade.SetPointDelta(5, .k, 0)
                _Balustrade.SetPoint(6, _Balustrade.Point(0).X, _Balustrade.Point(0).Y + .h0 + .h1)
                _Balustrade.SetPointDelta(7, .k1, 0)
                _Balustrade.SetPointDelta(8, 0, -.h1)
                _Balustrade.SetPointDelta(9, -.k1, 0)

                'railing part
                _Railing_Line.SetValue(_Balustrade.Point(4).X + .k / 2, _Balustrade.Point(4).Y, _
                            _Balustrade.Point(4).X + .k / 2, _Balustrade.Point(4).Y + .d + .hh - .h - _RailingRadius)
                _Railing_Circle.SetValue(_Balustrade.Point(4).X + .k / 2, _
                            _Balustrade.Point(4).Y + .d + .hh - .h, _RailingRadius)
            End With
        End Sub
        ''' <summary>
        ''' Five-corner profile with no part on the positive side: corner 2 at (−k − k2, h2), corner
        ''' 3 at (−k − k2, h2 + h3) and corner 4 back on the Y axis, h4 below corner 3. The railing
        ''' sits at X = −k/2, starting where the sloped edge from corner 4 to corner 3 crosses that
        ''' X, with its circle centre d + hh above corner 0.
        ''' </summary>
        Private Sub SetGeoCase5()
            With CType(_DataElement.GeoValue, GeoValueCase5)
                'profil part
                _Balustrade.SetPoint(0, 0, 0)
                _Balustrade.SetPointDelta(1, -.k, 0)
                _Balustrade.SetPointDelta(2, -.k2, .h2)
                _Balustrade.SetPointDelta(3, 0, .h3)
                _Balustrade.SetPoint(4, _Balustrade.Point(0).X, _Balustrade.Point(3).Y - .h4)

                'railing part
                _Railing_Line.SetValue(_Balustrade.Point(0).X - .k / 2, Geo.Interpolation(_Balustrade.Point(4).X, _
                            _Balustrade.Point(4).Y, _Balustrade.Point(3).X, _Balustrade.Point(3).Y, _Balustrade.Point(4).X - .k / 2), _
                            _Balustrade.Point(0).X - .k / 2, _Balustrade.Point(0).Y + .d + .hh - _RailingRadius)
                _Railing_Circle.SetValue(_Balustrade.Point(0).X - .k / 2, _
                            _Balustrade.Point(0).Y + .d + .hh, _RailingRadius)
            End With
        End Sub
        ''' <summary>
        ''' Fourteen-corner profile built partly by steps and partly by absolute corners derived
        ''' from earlier ones. For example, corner 4 is k3 left of corner 2 and h5 above corner 3,
        ''' and corner 8 is forced back to (−k, h). Corners 10 to 13 repeat the k1 by h1 part. The
        ''' railing rises from the middle of the top edge that starts at corner 8.
        ''' </summary>
        Private Sub SetGeoCase6()
            With CType(_DataElement.GeoValue, GeoValueCase6)
                'profil part
                _Balustrade.SetPoint(0, 0, 0)
                _Balustrade.SetPointDelta(1, -.k, 0)
                _Balustrade.SetPointDelta(2, 0, .h - .h2 - .h5 - .h6)
                _Balustrade.SetPointDelta(3, -.k2, .h2)
                _Balustrade.SetPoint(4, _Balustrade.Point(2).X - .k3, _Balustrade.Point(3).Y + .h5)
                _Balustrade.SetPoint(5, _Balustrade.Point(1).X - .k4 - .k5, _Balustrade.Point(4).Y)
                _Balustrade.SetPoint(6, _Balustrade.Point(1).X - .k5, _Balustrade.Point(2).Y + .h2 + .h4)
                _Balustrade.SetPoint(7, _Balustrade.Point(1).X, _Balustrade.Point(2).Y + .h3)
                _Balustrade.SetPoint(8, _Balustrade.Point(1).X, _Balustrade.Point(1).Y + .h)
                _Balustrade.SetPointDelta(9, .k, 0)
                _Balustrade.SetPoint(10, _Balustrade.Point(0).X, _Balustrade.Point(0).Y + .h0 + .h1)
                _Balustrade.SetPointDelta(11, .k1, 0)
                _Balustrade.SetPointDelta(12, 0, -.h1)
                _Balustrade.SetPointDelta(13, -.k1, 0)

                'railing part
                _Railing_Line.SetValue(_Balustrade.Point(8).X + .k / 2, _Balustrade.Point(8).Y, _
                            _Balustrade.Point(8).X + .k / 2, _Balustrade.Point(8).Y + .d + .hh - .h - _RailingRadius)
                _Railing_Circle.SetValue(_Balustrade.Point(8).X + .k / 2, _
                            _Balustrade.Point(8).Y + .d + .hh - .h, _RailingRadius)
            End With
        End Sub
        ''' <summary>
        ''' Same rectangle as case 1, but both railing heights subtract h0 and add the joint value
        ''' wo. For example, d 20, hh 100, h0 15 and wo 2 put the circle centre 107 above corner 0.
        ''' </summary>
        Private Sub SetGeoCase7()
            With CType(_DataElement.GeoValue, GeoValueCase7)
                Dim wo = _DataElement.GetJoint
                'profil part
                _Balustrade.SetPoint(0, 0, 0)
                _Balustrade.SetPointDelta(1, -.k, 0)
                _Balustrade.SetPointDelta(2, 0, .h)
                _Balustrade.SetPointDelta(3, .k, 0)

                'railing part
                _Railing_Line.SetValue(_Balustrade.Point(2).X + .k / 2, _Balustrade.Point(2).Y, _
                            _Balustrade.Point(2).X + .k / 2, _Balustrade.Point(2).Y + .d + .hh - .h - _RailingRadius - .h0 + wo)
                _Railing_Circle.SetValue(_Balustrade.Point(2).X + .k / 2, _
                            _Balustrade.Point(2).Y + .d + .hh - .h - .h0 + wo, _RailingRadius)
            End With
        End Sub
        ''' <summary>
        ''' Profile of case 3 without the k1 by h1 part; corner 5 is placed h4 below corner 4 on the
        ''' Y axis. The railing starts on the sloped edge from corner 5 to corner 4, and its circle
        ''' centre is d + hh − h0 + wo above corner 0, the same shift as in case 7.
        ''' </summary>
        Private Sub SetGeoCase8()
            With CType(_DataElement.GeoValue, GeoValueCase8)
                Dim wo = _DataElement.GetJoint
                'profil part
                _Balustrade.SetPoint(0, 0, 0)
                _Balustrade.SetPointDelta(1, -.k, 0)
                _Balustrade.SetPointDelta(2, 0, .h - .h2 - .h3)
                _Balustrade.SetPointDelta(3, -.k2, .h2)
                _Balustrade.SetPointDelta(4, 0, .h3)
                _Balustrade.SetPoint(5, _Balustrade.Point(0).X, _Balustrade.Point(4).Y - .h4)

                'railing part
                _Railing_Line.SetValue(_Balustrade.Point(2).X + .k / 2, Geo.Interpolation(_Balustrade.Point(5).X, _
                            _Balustrade.Point(5).Y, _Balustrade.Point(4).X, _Balustrade.Point(4).Y, _Balustrade.Point(5).X - .k / 2), _
                            _Balustrade.Point(2).X + .k / 2, _Balustrade.Point(0).Y + .d + .hh - _RailingRadius - .h0 + wo)
                _Railing_Circle.SetValue(_Balustrade.Point(2).X + .k / 2, _
                            _Balustrade.Point(0).Y + .d + .hh - .h0 + wo, _RailingRadius)
            End With
        End Sub
        ''' <summary>
        ''' Like case 5, but the first step is −k − k1, so corner 1 is at (−k − k1, 0); the railing
        ''' keeps X = −k/2 and uses the case 7 height shift, d + hh − h0 + wo.
        ''' </summary>
        Private Sub SetGeoCase9()
            With CType(_DataElement.GeoValue, GeoValueCase9)
                Dim wo = _DataElement.GetJoint
                'profil part
                _Balustrade.SetPoint(0, 0, 0)
                _Balustrade.SetPointDelta(1, -.k - .k1, 0)
                _Balustrade.SetPointDelta(2, -.k2, .h2)
                _Balustrade.SetPointDelta(3, 0, .h3)
                _Balustrade.SetPoint(4, _Balustrade.Point(0).X, _Balustrade.Point(3).Y - .h4)

                'railing part
                _Railing_Line.SetValue(_Balustrade.Point(0).X - .k / 2, Geo.Interpolation(_Balustrade.Point(4).X, _
                            _Balustrade.Point(4).Y, _Balustrade.Point(3).X, _Balustrade.Point(3).Y, _Balustrade.Point(4).X - .k / 2), _
                            _Balustrade.Point(0).X - .k / 2, _Balustrade.Point(0).Y + .d + .hh - _RailingRadius - .h0 + wo)
                _Railing_Circle.SetValue(_Balustrade.Point(0).X - .k / 2, _
                            _Balustrade.Point(0).Y + .d + .hh - .h0 + wo, _RailingRadius)
            End With
        End Sub

    End Class

    ''' <summary>
    ''' Groups the line-load arrows and the wind arrow so GraphicCUT can handle them as one child;
    ''' NewCase and Modify are forwarded, line loads first.
    ''' </summary>
    Private Class GraphicCUT_Loads
        Inherits vp_PartPicture
        Implements IBRAGraphic

        Private _LineLoads As GraphicCUT_LineLoads = New GraphicCUT_LineLoads
        Private _WindLoad As GraphicCUT_WindLoad
        'Loads part
        Public ReadOnly Property LineLoads() As GraphicCUT_LineLoads
            Get
                Return _LineLoads
            End Get
        End Property
        Public ReadOnly Property WindLoad() As GraphicCUT_WindLoad
            Get
                Return _WindLoad
            End Get
        End Property

        ''' <summary>
        ''' The wind picture keeps the balustrade reference so it can size itself from the polygon
        ''' later; both children are added here and again in NewCase after Clear.
        ''' </summary>
        Public Sub New(ByVal Balustrade As GraphicCUT_Balustrade)
            _WindLoad = New GraphicCUT_WindLoad(Balustrade)
            Me.Add(_LineLoads)
            Me.Add(_WindLoad)
        End Sub
        Public Sub Modify() Implements IBRAGraphic.Modify
            _LineLoads.Modify()
            _WindLoad.Modify()
        End Sub


        ''' <summary>
        ''' Clear removes the children, so they are re-added before being given the case; otherwise
        ''' they would no longer belong to this picture.
        ''' </summary>
        Public Sub NewCase(ByVal GeoCase As Integer, ByVal DataElement As Data_Element) Implements IBRAGraphic.NewCase

            Clear()
            Add(_LineLoads)
            _LineLoads.NewCase(GeoCase, DataElement)
            Add(_WindLoad)
            _WindLoad.NewCase(GeoCase, DataElement)
        End Sub

    End Class
    ''' <summary>
    ''' Single wind arrow drawn beside the balustrade, sized to the polygon's height and labelled
    ''' with the calculated wind values when they exist.
    ''' </summary>
    Private Class GraphicCUT_WindLoad
        Inherits vp_PartPicture
        Implements IBRAGraphic

        Private _GeoCase As Integer
        Private _DataElement As Data_Element
        Private _Balustrade As GraphicCUT_Balustrade
        Private _WindLoad As vp_LineLoad

        ''' <summary>
        ''' A new vp_LineLoad bound to the current Viewport is created for each case; Modify uses
        ''' it, so Modify must not run before NewCase.
        ''' </summary>
        Public Sub NewCase(ByVal GeoCase As Integer, ByVal DataElement As Data_Element) Implements IBRAGraphic.NewCase
            _GeoCase = GeoCase
            _DataElement = DataElement
            Clear()
            _WindLoad = New vp_LineLoad(Viewport)
            Add(_WindLoad)
        End Sub

        ''' <summary>
        ''' The arrow sits 10 units left of the polygon bounds, starts at the bounds' Y and spans
        ''' their height. The values wd and ws come from CalculationWind, and 0 is shown for both
        ''' when Wind or its calculation is Nothing. It reads the polygon's bounds, so the
        ''' balustrade must already be modified.
        ''' </summary>
        Public Sub Modify() Implements IBRAGraphic.Modify
            If _DataElement.Wind IsNot Nothing Then
                If _DataElement.Wind.CalculationWind IsNot Nothing Then
                    _WindLoad.SetValue(_Balustrade.BalustradePolygon.Bounds.X - 10, _Balustrade.BalustradePolygon.Bounds.Y, _
                               _Balustrade.BalustradePolygon.Bounds.Height, 15.0, 90.0, "w", _
                               _DataElement.Wind.CalculationWind.wd, _DataElement.Wind.CalculationWind.ws)
                Else
                    _WindLoad.SetValue(_Balustrade.BalustradePolygon.Bounds.X - 10, _Balustrade.BalustradePolygon.Bounds.Y, _
                               _Balustrade.BalustradePolygon.Bounds.Height, 15.0, 90.0, "w", 0.0, 0.0)
                End If
            Else
                _WindLoad.SetValue(_Balustrade.BalustradePolygon.Bounds.X - 10, _Balustrade.BalustradePolygon.Bounds.Y, _
                               _Balustrade.BalustradePolygon.Bounds.Height, 15.0, 90.0, "w", 0.0, 0.0)
            End If
        End Sub

        Public Sub New(ByVal Balustrade As GraphicCUT_Balustrade)
            _Balustrade = Balustrade
        End Sub
    End Class
    ''' <summary>
    ''' One arrow per line load of the data element; the arrows live in Collection and are exposed
    ''' by index so the dimension-line code can sort and measure them.
    ''' </summary>
    Private Class GraphicCUT_LineLoads
        Inherits vp_PartPicture
        Implements IBRAGraphic

        'Loads part
        Private _GeoCase As Integer
        Private _DataElement As Data_Element
        ''' <summary>
        ''' Casts the collection item; the collection holds only the arrows added in NewCase.
        ''' </summary>
        Default Public ReadOnly Property Item(ByVal index As Integer) As vp_Arrow
            Get
                Return CType(Me.Collection.Item(index), vp_Arrow)
            End Get
        End Property
        Public ReadOnly Property Count As Integer
            Get
                Return Collection.Count
            End Get
        End Property
        ''' <summary>
        ''' Creates as many arrows as there are line loads; an empty LineLoads list leaves no
        ''' arrows, and the dimension code then draws no load lines.
        ''' </summary>
        Public Sub NewCase(ByVal GeoCase As Integer, ByVal DataElement As Data_Element) Implements IBRAGraphic.NewCase
            _GeoCase = GeoCase
            _DataElement = DataElement
            Clear()
            For i = 0 To _DataElement.LineLoads.Count - 1
                Dim D = New vp_Arrow(Viewport)
                Add(D)
            Next
        End Sub
        ''' <summary>
        ''' Positions every arrow from its load: the length is scaled so the largest total load
        ''' becomes 30 units long, and the base point depends on the geometry.
        ''' </summary>
        Public Sub Modify() Implements IBRAGraphic.Modify
            Dim GeoValue As IGeoValue = _DataElement.GeoValue
            Dim LoadsBase As PointF
            Dim LFakt As Single = 30.0!
            Dim MaxLoads As Double = 0

            For i = 0 To _DataElement.LineLoads.Count - 1
                ' LFakt becomes 30 divided by the largest absolute Vg + Vq. For example, totals 2
                ' and −5 give LFakt 6 and arrow lengths 12 and −30. When every total is 0, the
                ' division is skipped and all arrows get length 0.
                MaxLoads = Math.Max(MaxLoads, Math.Abs(_DataElement.LineLoads(i).Vg + _DataElement.LineLoads(i).Vq))
            Next
            If MaxLoads > 0.0 Then LFakt /= MaxLoads

            'LoadsBase
            LoadsBase.X = GeoValue.aB

            ' Cases 7 to 9 lower the base by h0 and raise it by wo, the same shift the railing
            ' uses there; all other cases start at d. The case is read from the data element here,
            ' not from the stored _GeoCase.
            Select Case _DataElement.GeoCase
                Case 7
                    Dim wo = _DataElement.GetJoint
                    With CType(_DataElement.GeoValue, GeoValueCase7)
                        LoadsBase.Y = GeoValue.d - .h0 + wo
                    End With
                Case 8
                    Dim wo = _DataElement.GetJoint
                    With CType(_DataElement.GeoValue, GeoValueCase8)
                        LoadsBase.Y = GeoValue.d - .h0 + wo
                    End With
                Case 9
                    Dim wo = _DataElement.GetJoint
                    With CType(_DataElement.GeoValue, GeoValueCase9)
                        LoadsBase.Y = GeoValue.d - .h0 + wo
                    End With
                Case Else
                    LoadsBase.Y = GeoValue.d
            End Select

            ' Arrow i is paired with load i by position. Sort can reorder the arrows between
            ' calls, but every property used here, including Tag, is rewritten, so the pairing is
            ' simply re-established.
            For i = 0 To Collection.Count - 1
                Dim D As vp_Arrow = CType(Collection.Item(i), vp_Arrow)
                Dim LL As LineLoad = _DataElement.LineLoads.Item(i)

                Dim Max As Double = LL.Vg + LL.Vq
                Select Case LL.Direction
                    ' A horizontal arrow ends at X = −k/2 + 50 and starts Max × LFakt to the left
                    ' of that, at height base + eV. For example, k 20, total 5 and LFakt 6 give a
                    ' start at 10 and an end at 40.
                    Case LoadDirection.Horizontal
                        D.SetValue(-GeoValue.k / 2 + 50.0 - Max * LFakt, LoadsBase.Y + LL.eV, Max * LFakt, 0, _
                                   LL.Comment, LL.Vg, LL.Vq)
                    ' A vertical arrow stands at X = aB − eV, 5 units above base + hh, drawn at 90
                    ' degrees with the same scaled length.
                    Case LoadDirection.Vertical
                        D.SetValue(LoadsBase.X - LL.eV, LoadsBase.Y + GeoValue.hh + 5.0, Max * LFakt, 90, _
                                   LL.Comment, LL.Vg, LL.Vq)
                End Select

                ' The comment is stored as Tag because the dimension code picks horizontal and
                ' vertical loads by the tag's first character and labels their lines with it.
                D.Tag = LL.Comment

            Next
        End Sub
        ''' <summary>
        ''' Reorders the arrows themselves, ascending by start X or Y; callers must not assume
        ''' Item(i) still matches LineLoads(i) afterwards.
        ''' </summary>
        Public Sub Sort(ByVal CompareWith As ArrowCompare)
            Collection.Sort(New ArrowSort(CompareWith))
        End Sub
    End Class

    ''' <summary>
    ''' Selects the start-point coordinate that ArrowSort compares.
    ''' </summary>
    Private Enum ArrowCompare
        X
        Y
    End Enum

    ''' <summary>
    ''' IComparer for the arrow collection, comparing start points on one axis.
    ''' </summary>
    Private Class ArrowSort
        Implements IComparer

        Private _CompareWith As ArrowCompare
        Public Sub New(ByVal CompareWith As ArrowCompare)
            _CompareWith = CompareWith
        End Sub

        Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer Implements IComparer.Compare

            ' Any item that is not a vp_Arrow raises an InvalidCastException, so only arrow
            ' collections may be sorted with this comparer.
            If Not TypeOf x Is vp_Arrow Or Not TypeOf y Is vp_Arrow Then Throw New InvalidCastException("'Compare' class 'vp_Arrow'")
            Dim val As Integer
            Dim arrowX As vp_Arrow = CType(x, vp_Arrow)
            Dim arrowY As vp_Arrow = CType(y, vp_Arrow)

            ' The result is the CompareTo of the chosen start coordinate (negative, zero or
            ' positive), which gives ascending order.
            Select Case _CompareWith
                Case ArrowCompare.X
                    val = arrowX.StartPoint.X.CompareTo(arrowY.StartPoint.X)
                Case ArrowCompare.Y
                    val = arrowX.StartPoint.Y.CompareTo(arrowY.StartPoint.Y)
            End Select
            Return val
        End Function
    End Class


    ''' <summary>
    ''' Main dimension lines of the section. NewCase pre-creates a hidden pool of lines. Modify
    ''' measures the other pictures and fills pool slots by fixed index for the case, and SetDlLoads
    ''' fills the slots that follow with the load, height, BRA and bearing dimensions.
    ''' </summary>
    Private Class GraphicCUT_DLine
        Inherits vp_PartPicture
        Implements IBRAGraphic

        Private _GeoCase As Integer
        Private _DataElement As Data_Element
        Private _Slab As GraphicCUT_Slab
        Private _Balustrade As GraphicCUT_Balustrade
        Private _BRA As GraphicBRAPLAN
        Private _Loads As GraphicCUT_Loads

        Private _ElementBounds As RectangleF
        ''' <summary>
        ''' Left X of the wind arrow, used as the column for the vertical height dimensions.
        ''' </summary>
        Private _BasisX As Double

        Public Sub New(ByVal Slab As GraphicCUT_Slab, ByVal Balustrade As GraphicCUT_Balustrade, _
                       ByVal BRA As GraphicBRAPLAN, ByVal Loads As GraphicCUT_Loads)
            _Slab = Slab
            _Balustrade = Balustrade
            _BRA = BRA
            _Loads = Loads
        End Sub

        ''' <summary>
        ''' Sizes the pool: the per-case number is the highest fixed index that SetDLCaseN uses,
        ''' then one slot per line load and five slots for hh, y, L, Cnom.i and bD are added.
        ''' </summary>
        Public Sub NewCase(ByVal GeoCase As Integer, ByVal DataElement As Data_Element) Implements IBRAGraphic.NewCase
            _GeoCase = GeoCase
            _DataElement = DataElement
            Clear()
            Dim NumberDL As Integer
            Select Case _GeoCase
                Case 1
                    NumberDL = 4
                Case 2
                    NumberDL = 6
                Case 3
                    NumberDL = 10
                Case 4
                    NumberDL = 10
                Case 5
                    NumberDL = 6
                Case 6
                    NumberDL = 15
                Case 7
                    NumberDL = 3
                Case 8
                    NumberDL = 7
                Case 9
                    NumberDL = 6
            End Select

            NumberDL += _Loads.LineLoads.Count

            'BRA & Concrete & bD & hh part
            NumberDL += 5

            'block create Dimensional_Line
            Dim dlcut As vp_Dimensional_Line
            ' The inclusive loop creates NumberDL + 1 lines; the extra slot is index 0. For case 1
            ' with two loads, NumberDL is 4 + 2 + 5 = 11, giving slots 0 to 11: slots 0 to 4 for
            ' the case, then the loads, hh, y, L, Cnom.i and bD fill 5 to 11 exactly. If a case
            ' gains a dimension, its number here must grow with it.
            For i = 0 To NumberDL
                dlcut = New vp_Dimensional_Line(Viewport)
                Add(dlcut)
                dlcut.Visible = False
            Next
        End Sub
        ''' <summary>
        ''' Smallest of the arguments; at least one value is needed because Param(0) seeds the
        ''' result.
        ''' </summary>
        Private Function GetMin(ByVal ParamArray Param() As Double) As Double
            Dim val As Double = Param(0)

            For i = 0 To Param.GetUpperBound(0)
                val = Math.Min(val, Param(i))
            Next

            Return val
        End Function
        ''' <summary>
        ''' Largest of the arguments, seeded from Param(0) in the same way.
        ''' </summary>
        Private Function GetMax(ByVal ParamArray Param() As Double) As Double
            Dim val As Double = Param(0)

            For i = 0 To Param.GetUpperBound(0)
                val = Math.Max(val, Param(i))
            Next

            Return val
        End Function

        ''' <summary>
        ''' Measures the union of the slab, balustrade, BRA and loads bounds, then lays out the
        ''' case's dimension lines around it. It reads the other pictures' bounds, so those pictures
        ''' must already be modified.
        ''' </summary>
        Public Sub Modify() Implements IBRAGraphic.Modify
            _Slab.Reset()
            _Balustrade.Reset()
            _BRA.Reset()
            _Loads.Reset()

            ' Height dimensions are stacked from the wind arrow's left edge, which lies left of
            ' the balustrade.
            _BasisX = _Loads.WindLoad.Bounds.X

            Dim MinPoint As PointF
            Dim MaxPoint As PointF
            MinPoint.X = GetMin(_Slab.Bounds.X, _Balustrade.Bounds.X, _BRA.Bounds.X, _Loads.Bounds.X)
            MinPoint.Y = GetMin(_Slab.Bounds.Y, _Balustrade.Bounds.Y, _BRA.Bounds.Y, _Loads.Bounds.Y)
            ' The right edge takes only the balustrade, BRA and loads into account, not the slab;
            ' its value is where the "d" line and the load columns start.
            MaxPoint.X = GetMax(_Balustrade.Bounds.X + _Balustrade.Bounds.Width, _BRA.Bounds.X + _BRA.Bounds.Width, _Loads.Bounds.X + _Loads.Bounds.Width)
            MaxPoint.Y = GetMax(_Slab.Bounds.Y + _Slab.Bounds.Height, _Balustrade.Bounds.Y + _Balustrade.Bounds.Height, _BRA.Bounds.Y + _BRA.Bounds.Height, _Loads.Bounds.Y + _Loads.Bounds.Height)

            _ElementBounds.X = MinPoint.X
            _ElementBounds.Y = MinPoint.Y
            _ElementBounds.Width = MaxPoint.X - MinPoint.X
            _ElementBounds.Height = MaxPoint.Y - MinPoint.Y

            Select Case _GeoCase
                Case 1
                    SetDLCase1()
                Case 2
                    SetDLCase2()
                Case 3
                    SetDLCase3()
                Case 4
                    SetDLCase4()
                Case 5
                    SetDLCase5()
                Case 6
                    SetDLCase6()
                Case 7
                    SetDLCase7()
                Case 8
                    SetDLCase8()
                Case 9
                    SetDLCase9()
            End Select

        End Sub
        ''' <summary>
        ''' Fills the pool slots after startIndexDL: first the horizontal-load distances, one slot
        ''' each, then hh, y, L, Cnom.i and bD in that fixed order, then the vertical-load
        ''' distances. The slot count from NewCase must cover all of them. BaseLineX is the X where
        ''' the vertical lines start stacking.
        ''' </summary>
        Private Sub SetDlLoads(ByVal startIndexDL As Integer, ByVal BaseLineX As Double)
            Dim dlcut As vp_Dimensional_Line = Nothing
            Dim pX As Double = BaseLineX
            Dim Tag As String

            ' Sorting by start Y makes the stacked horizontal-load lines follow the loads in
            ' height order.
            _Loads.LineLoads.Sort(ArrowCompare.Y)
            For i = 0 To _Loads.LineLoads.Count - 1
                Tag = CType(_Loads.LineLoads.Item(i).Tag, String)
                ' Tags starting with "H" get a vertical line from the BRA top to the arrow's start
                ' Y; each tag needs at least one character for Substring. Only visible loads move
                ' the next line one line height along, so hidden ones take no space.
                If Tag.Substring(0, 1) = "H" Then
                    startIndexDL += 1
                    dlcut = CType(Collection.Item(startIndexDL), vp_Dimensional_Line)
                    dlcut.SetValue(pX, _BRA.Element.Bounds.Y, pX, _Loads.LineLoads.Item(i).StartPoint.Y, "e" & Tag)
                    dlcut.Visible = _Loads.LineLoads.Item(i).Visible
                    If _Loads.LineLoads.Item(i).Visible Then pX += dlcut.Height
                    dlcut.AddClickList("e" & Tag)
                End If
            Next
            ' With no "H" load, the next slot supplies the height used for the gap; all pool lines
            ' are created the same way in NewCase.
            If dlcut Is Nothing Then dlcut = CType(Collection.Item(startIndexDL + 1), vp_Dimensional_Line)
            pX += dlcut.Height

            startIndexDL += 1
            dlcut = CType(Collection.Item(startIndexDL), vp_Dimensional_Line)
            ' hh is measured from the BRA top upward by hh, one column beyond the load lines.
            dlcut.SetValue(pX, _BRA.Element.Bounds.Y, pX, _BRA.Element.Bounds.Y + CType(_DataElement.GeoValue, IGeoValue).hh, "hh")
            dlcut.AddClickList("DL_hh")
            dlcut.Visible = True

            startIndexDL += 1
            dlcut = CType(Collection.Item(startIndexDL), vp_Dimensional_Line)
            ' Horizontal line for y at the level of BRA corner 1, from 6.5 + y left of corner 1 to
            ' 6.5 left of it; it is hidden when the part is cast into concrete or no BRA part is
            ' selected.
            dlcut.SetValue(_BRA.Element.Point(1).X - 6.5 - _DataElement.BRA.y, _BRA.Element.Point(1).Y, _
                           _BRA.Element.Point(1).X - 6.5, _BRA.Element.Point(1).Y, "y")
            If _DataElement.BRA.CastIntoConcrete Or _DataElement.BRA.Selected = Data_BRA.eBRA.BRA_NONE Then
                dlcut.Visible = False
            End If

            startIndexDL += 1
            dlcut = CType(Collection.Item(startIndexDL), vp_Dimensional_Line)
            ' Length of the BRA element between corners 1 and 0 at corner 2's height; it accepts
            ' clicks (Enabled) only for the Special length type.
            dlcut.SetValue(_BRA.Element.Point(1).X, _BRA.Element.Point(2).Y, _
                           _BRA.Element.Point(0).X, _BRA.Element.Point(2).Y, "L")
            dlcut.AddClickList("L_BRA")
            dlcut.Enabled = _DataElement.BRA.LengthType = Data_BRA.eBRALengthType.Special

            startIndexDL += 1
            ' Cases 5 and 9 hide the Cnom.i line; the other cases run it from balustrade corner 0
            ' to the right edge of ReinforcementRectangle2, 20 units above BRA corner 2.
            Select Case _DataElement.GeoCase
                Case 5, 9
                    dlcut = CType(Collection.Item(startIndexDL), vp_Dimensional_Line)
                    dlcut.Visible = False
                Case Else
                    dlcut = CType(Collection.Item(startIndexDL), vp_Dimensional_Line)
                    dlcut.SetValue(_Balustrade.Point(0).X, _
                                   _BRA.Element.Point(2).Y + 20.0, _
                                   _BRA.ReinforcementRectangle2.Right, _
                                   _BRA.Element.Point(2).Y + 20.0, "Cnom.i")
            End Select

            ' Baseline for the bD line: the smaller Y of balustrade corner 0 and the slab
            ' rectangle.
            Dim Y As Double = Math.Min(_Balustrade.Point(0).Y, _Slab.Rectangle.Bounds.Y)

            startIndexDL += 1
            Select Case _DataElement.GeoCase
                Case 7, 8, 9
                    dlcut = CType(Collection.Item(startIndexDL), vp_Dimensional_Line)
                    dlcut.Visible = False
                Case Else
                    dlcut = CType(Collection.Item(startIndexDL), vp_Dimensional_Line)
                    dlcut.AddClickList("_DL_bD")
                    dlcut.SetValue(_Slab.Rectangle.Bounds.X, _
                                   Y, _
                                   _Slab.Rectangle.Bounds.X + _DataElement.GeoValue.DistancePressuresupport, _
                                   Y, "bD")

            End Select
            ' This visibility rule runs after the Select, so it decides the final state: bD shows
            ' only when the part is not cast into concrete and the case is 1 to 6.
            If _DataElement.BRA.CastIntoConcrete Or _DataElement.GeoCase = 7 Or _DataElement.GeoCase = 8 Or _DataElement.GeoCase = 9 Then
                dlcut.Visible = False
            Else
                dlcut.Visible = True
            End If

            '-----------------------------------------------------------------
            If _Loads.LineLoads.Count > 0 Then
                ' The vertical-load lines are placed beyond all arrows: at the Y of the last arrow
                ' after the Y sort plus the tallest arrow's height. With no loads, Y stays at the
                ' bD baseline and the loop below does nothing.
                Dim height As Double = 0.0
                For i = 0 To _Loads.LineLoads.Count - 1
                    height = Math.Max(height, _Loads.LineLoads.Item(i).Bounds.Height)
                Next
                Y = _Loads.LineLoads.Item(_Loads.LineLoads.Count - 1).Bounds.Y + height
            End If
            ' SetValue datlines for the Loads
            _Loads.LineLoads.Sort(ArrowCompare.X)
            ' Resorted by start X. Each "V" load gets a horizontal line between the slab's left X
            ' and the arrow's start X, with Max and Min keeping the larger X first; visible ones
            ' move the next line by one height.
            For i = 0 To _Loads.LineLoads.Count - 1
                Tag = CType(_Loads.LineLoads.Item(i).Tag, String)
                If Tag.Substring(0, 1) = "V" Then
                    startIndexDL += 1
                    dlcut = CType(Collection.Item(startIndexDL), vp_Dimensional_Line)
                    dlcut.SetValue(Math.Max(_Slab.Bounds.X, _Loads.LineLoads.Item(i).StartPoint.X), Y, _
                                   Math.Min(_Slab.Bounds.X, _Loads.LineLoads.Item(i).StartPoint.X), Y, "e" & Tag)
                    dlcut.Visible = _Loads.LineLoads.Item(i).Visible
                    If _Loads.LineLoads.Item(i).Visible Then Y += dlcut.Height
                    dlcut.AddClickList("e" & Tag)
                End If
            Next
        End Sub
        ''' <summary>
        ''' Case 1: f and b on the baseline, h on the wind-arrow column, d on the right edge, and
        ''' the Dh* line beside the BRA; the load lines then start at slot 5.
        ''' </summary>
        Private Sub SetDLCase1()

            'm12
            Dim Y As Double = Math.Min(_Balustrade.Point(0).Y, _Slab.Rectangle.Bounds.Y)
            Dim dlcut As vp_Dimensional_Line = CType(Collection.Item(0), vp_Dimensional_Line)
            dlcut.AddClickList("DL_f")
            dlcut.SetValue(_Balustrade.Point(1).X, Y, _
                           _Balustrade.Point(0).X, Y, "f")

            'm2
            dlcut = CType(Collection.Item(1), vp_Dimensional_Line)
            dlcut.AddClickList("DL_b")
            dlcut.SetValue(_Balustrade.Point(0).X, _
                           Y, _
                           _Slab.Rectangle.Bounds.X, _
                           Y, "b")

            'm3
            dlcut = CType(Collection.Item(2), vp_Dimensional_Line)
            dlcut.AddClickList("DL_h")
            dlcut.SetValue(_BasisX, _
                           _Balustrade.Point(2).Y, _
                           _BasisX, _
                           _Balustrade.Point(1).Y, "h")

            ' From here Y holds an X coordinate: the right edge of the element bounds, which is
            ' also the base column for SetDlLoads.
            Y = _ElementBounds.X + _ElementBounds.Width
            'm4
            dlcut = CType(Collection.Item(3), vp_Dimensional_Line)
            dlcut.AddClickList("DL_d")
            dlcut.SetValue(Y, _Balustrade.Point(0).Y, _
                           Y, _BRA.Element.Bounds.Y, "d")

            'm5
            dlcut = CType(Collection.Item(4), vp_Dimensional_Line)
            ' TextPortrayal is switched for SetValue and restored right after, so only this line's
            ' text is laid out with vp_Rotate_NoChange. The line sits two thirds of a line height
            ' left of BRA corner 1 and spans from the slab top to corner 1; it is hidden when the
            ' part is cast into concrete.
            Dim tp = dlcut.TextPortrayal
            dlcut.TextPortrayal = vp_Viewport.eTextPortrayal.vp_Rotate_NoChange
            dlcut.SetValue(_BRA.Element.Point(1).X - dlcut.Height / 1.5, _Slab.Bounds.Y + _Slab.Bounds.Height, _
                           _BRA.Element.Point(1).X - dlcut.Height / 1.5, _BRA.Element.Point(1).Y, "Dh*")
            dlcut.TextPortrayal = tp
            dlcut.Visible = Not _DataElement.BRA.CastIntoConcrete

            '-----------------------------------------------------------------
            ' SetValue datlines for the Loads
            SetDlLoads(4, Y)

        End Sub
        ''' <summary>
        ''' Case 2 adds f1 across the k1 by h1 part (corners 0 to 6) and moves b to start at corner
        ''' 6. h0 and h1 share the wind-arrow column, and h stands one line height further out.
        ''' </summary>
        Private Sub SetDLCase2()
            Dim Y As Double = Math.Min(_Balustrade.Point(0).Y, _Slab.Rectangle.Bounds.Y)
            Dim dlcut As vp_Dimensional_Line = CType(Collection.Item(0), vp_Dimensional_Line)
            dlcut.AddClickList("DL_f")
            dlcut.SetValue(_Balustrade.Point(1).X, Y, _
                           _Balustrade.Point(0).X, Y, "f")

            'm12
            dlcut = CType(Collection.Item(1), vp_Dimensional_Line)
            dlcut.AddClickList("DL_f1")
            dlcut.SetValue(_Balustrade.Point(0).X, Y, _
                           _Balustrade.Point(6).X, Y, "f1")
            'm2
            dlcut = CType(Collection.Item(2), vp_Dimensional_Line)
            dlcut.AddClickList("DL_b")
            dlcut.SetValue(_Balustrade.Point(6).X, _
                           Y, _
                           _Slab.Rectangle.Bounds.X, _
                           Y, "b")

            Y = _BasisX
            'm3
            dlcut = CType(Collection.Item(3), vp_Dimensional_Line)
            dlcut.AddClickList("DL_h0")
            dlcut.SetValue(Y, _
                           _Balustrade.Point(6).Y, _
                           Y, _
                           _Balustrade.Point(1).Y, "h0")

            'm4
            dlcut = CType(Collection.Item(4), vp_Dimensional_Line)
            dlcut.AddClickList("DL_h1")
            dlcut.SetValue(Y, _
                           _Balustrade.Point(5).Y, _
                           Y, _
                           _Balustrade.Point(6).Y, "h1")
            ' Subtracting the height moves the next vertical line one slot further left, so h does
            ' not overlap h0 and h1.
            Y -= dlcut.Height
            dlcut = CType(Collection.Item(5), vp_Dimensional_Line)
            dlcut.AddClickList("DL_h")
            dlcut.SetValue(Y, _
                           _Balustrade.Point(2).Y, _
                           Y, _
                           _Balustrade.Point(1).Y, "h")


            Y = _ElementBounds.X + _ElementBounds.Width
            'm4
            dlcut = CType(Collection.Item(6), vp_Dimensional_Line)
            dlcut.AddClickList("DL_d")
            dlcut.SetValue(Y, _Balustrade.Point(0).Y, _
                           Y, _BRA.Element.Bounds.Y, "d")
            '-----------------------------------------------------------------
            ' SetValue datlines for the Loads
            SetDlLoads(6, Y)
        End Sub
        ''' <summary>
        ''' Case 3 dimensions the sloped profile: f2, f, f1 and b on the baseline; h0, h1, h2 and h3
        ''' on the wind-arrow column, with h one slot further out; h4 on the right edge and d one
        ''' slot beyond it, where the load lines continue from slot 11.
        ''' </summary>
        Private Sub SetDLCase3()
            Dim Y As Double = Math.Min(_Balustrade.Point(0).Y, _Slab.Rectangle.Bounds.Y)
            'm12
            Dim dlcut As vp_Dimensional_Line = CType(Collection.Item(0), vp_Dimensional_Line)
            dlcut.AddClickList("DL_f2")
            dlcut.SetValue(_Balustrade.Point(3).X, _
                           Y, _
                           _Balustrade.Point(1).X, _
                           Y, "f2")
            dlcut = CType(Collection.Item(1), vp_Dimensional_Line)
            dlcut.AddClickList("DL_f")
            dlcut.SetValue(_Balustrade.Point(1).X, Y, _
                           _Balustrade.Point(0).X, Y, "f")

            'm12
            dlcut = CType(Collection.Item(2), vp_Dimensional_Line)
            dlcut.AddClickList("DL_f1")
            dlcut.SetValue(_Balustrade.Point(0).X, Y, _
                           _Balustrade.Point(8).X, Y, "f1")

            'm2
            dlcut = CType(Collection.Item(3), vp_Dimensional_Line)
            dlcut.AddClickList("DL_b")
            dlcut.SetValue(_Balustrade.Point(8).X, _
                           Y, _
                           _Slab.Rectangle.Bounds.X, _
                           Y, "b")

            Y = _BasisX
            'm3
            dlcut = CType(Collection.Item(4), vp_Dimensional_Line)
            dlcut.AddClickList("DL_h0")
            dlcut.SetValue(Y, _
                           _Balustrade.Point(9).Y, _
                           Y, _
                           _Balustrade.Point(1).Y, "h0")

            'm4
            dlcut = CType(Collection.Item(5), vp_Dimensional_Line)
            dlcut.AddClickList("DL_h1")
            dlcut.SetValue(Y, _
                           _Balustrade.Point(6).Y, _
                           Y, _
                           _Balustrade.Point(9).Y, "h1")

            Y = _BasisX
            'm3
            dlcut = CType(Collection.Item(6), vp_Dimensional_Line)
            dlcut.AddClickList("DL_h2")
            dlcut.SetValue(Y, _
                           _Balustrade.Point(3).Y, _
                           Y, _
                           _Balustrade.Point(2).Y, "h2")

            'm4
            dlcut = CType(Collection.Item(7), vp_Dimensional_Line)
            dlcut.AddClickList("DL_h3")
            dlcut.SetValue(Y, _
                           _Balustrade.Point(4).Y, _
                           Y, _
                           _Balustrade.Point(3).Y, "h3")

            Y -= dlcut.Height

            'm3
            dlcut = CType(Collection.Item(8), vp_Dimensional_Line)
            dlcut.AddClickList("DL_h")
            dlcut.SetValue(Y, _
                           _Balustrade.Point(4).Y, _
                           Y, _
                           _Balustrade.Point(1).Y, "h")

            Y = _ElementBounds.X + _ElementBounds.Width
            'm4
            dlcut = CType(Collection.Item(9), vp_Dimensional_Line)
            dlcut.AddClickList("DL_h4")
            dlcut.SetValue(Y, _
                           _Balustrade.Point(5).Y, _
                           Y, _
                           _Balustrade.Point(4).Y, "h4")
            Y += dlcut.Height

            'm4
            dlcut = CType(Collection.Item(10), vp_Dimensional_Line)
            dlcut.AddClickList("DL_d")
            dlcut.SetValue(Y, _Balustrade.Point(0).Y, _
                           Y, _BRA.Element.Bounds.Y, "d")
            '-----------------------------------------------------------------
            ' SetValue datlines for the Loads
            SetDlLoads(10, Y)
        End Sub
        ''' <summary>
        ''' Case 4 stacks h2, h3 and h4 on the wind-arrow column, h0 and h1 one slot further left,
        ''' and h another slot further, because the stepped left side needs three columns of
        ''' heights.
        ''' </summary>
        Private Sub SetDLCase4()
            Dim Y As Double = Math.Min(_Balustrade.Point(0).Y, _Slab.Rectangle.Bounds.Y)
            'm12
            Dim dlcut As vp_Dimensional_Line = CType(Collection.Item(0), vp_Dimensional_Line)
            dlcut.AddClickList("DL_f2")
            dlcut.SetValue(_Balustrade.Point(1).X, Y, _
                           _Balustrade.Point(3).X, _
                           Y, "f2")
            dlcut = CType(Collection.Item(1), vp_Dimensional_Line)
            dlcut.AddClickList("DL_f")
            dlcut.SetValue(_Balustrade.Point(3).X, Y, _
                           _Balustrade.Point(0).X, Y, "f")

            'm12
            dlcut = CType(Collection.Item(2), vp_Dimensional_Line)
            dlcut.AddClickList("DL_f1")
            dlcut.SetValue(_Balustrade.Point(0).X, Y, _
                           _Balustrade.Point(8).X, Y, "f1")

            'm2
            dlcut = CType(Collection.Item(3), vp_Dimensional_Line)
            dlcut.AddClickList("DL_b")
            dlcut.SetValue(_Balustrade.Point(8).X, _
                           Y, _
                           _Slab.Rectangle.Bounds.X, _
                           Y, "b")

            Y = _BasisX
            'm3
            dlcut = CType(Collection.Item(4), vp_Dimensional_Line)
            dlcut.AddClickList("DL_h2")
            dlcut.SetValue(Y, _
                           _Balustrade.Point(1).Y, _
                           Y, _
                           _Balustrade.Point(0).Y, "h2")

            dlcut = CType(Collection.Item(5), vp_Dimensional_Line)
            dlcut.AddClickList("DL_h3")
            dlcut.SetValue(Y, _
                           _Balustrade.Point(2).Y, _
                           Y, _
                           _Balustrade.Point(1).Y, "h3")

            dlcut = CType(Collection.Item(6), vp_Dimensional_Line)
            dlcut.AddClickList("DL_h4")
            dlcut.SetValue(Y, _
                           _Balustrade.Point(3).Y, _
                           Y, _
                           _Balustrade.Point(2).Y, "h4")

            Y -= dlcut.Height
            dlcut = CType(Collection.Item(7), vp_Dimensional_Line)
            dlcut.AddClickList("DL_h0")
            dlcut.SetValue(Y, _
                           _Balustrade.Point(3).Y, _
                           Y, _
                           _Balustrade.Point(0).Y, "h0")

            dlcut = CType(Collection.Item(8), vp_Dimensional_Line)
            dlcut.AddClickList("DL_h1")
            dlcut.SetValue(Y, _
                           _Balustrade.Point(6).Y, _
                           Y, _
                           _Balustrade.Point(9).Y, "h1")

            Y -= dlcut.Height
            'm3

            dlcut = CType(Collection.Item(9), vp_Dimensional_Line)
            dlcut.AddClickList("DL_h")
            dlcut.SetValue(Y, _
                           _Balustrade.Point(4).Y, _
                           Y, _
                           _Balustrade.Point(0).Y, "h")

            Y = _ElementBounds.X + _ElementBounds.Width
            'm4
            dlcut = CType(Collection.Item(10), vp_Dimensional_Line)
            dlcut.AddClickList("DL_d")
            dlcut.SetValue(Y, _Balustrade.Point(0).Y, _
                           Y, _BRA.Element.Bounds.Y, "d")

            '-----------------------------------------------------------------
            ' SetValue datlines for the Loads

            SetDlLoads(10, Y)

        End Sub
        ''' <summary>
        ''' Case 5 has no k1 part, so there is no f1; h4 is drawn at the X of corner 4, which lies
        ''' on the Y axis, along the right side of the profile.
        ''' </summary>
        Private Sub SetDLCase5()
            Dim Y As Double = Math.Min(_Balustrade.Point(0).Y, _Slab.Rectangle.Bounds.Y)
            'm12
            Dim dlcut As vp_Dimensional_Line = CType(Collection.Item(0), vp_Dimensional_Line)
            dlcut.AddClickList("DL_f2")
            dlcut.SetValue(_Balustrade.Point(2).X, Y, _
                           _Balustrade.Point(1).X, Y, "f2")
            dlcut = CType(Collection.Item(1), vp_Dimensional_Line)
            dlcut.AddClickList("DL_f")
            dlcut.SetValue(_Balustrade.Point(1).X, Y, _
                           _Balustrade.Point(0).X, Y, "f")

            'm2
            dlcut = CType(Collection.Item(2), vp_Dimensional_Line)
            dlcut.AddClickList("DL_b")
            dlcut.SetValue(_Balustrade.Point(0).X, _
                           Y, _
                           _Slab.Rectangle.Bounds.X, _
                           Y, "b")

            Y = _BasisX
            'm3
            dlcut = CType(Collection.Item(3), vp_Dimensional_Line)
            dlcut.AddClickList("DL_h2")
            dlcut.SetValue(Y, _
                           _Balustrade.Point(2).Y, _
                           Y, _
                           _Balustrade.Point(1).Y, "h2")

            'm4
            dlcut = CType(Collection.Item(4), vp_Dimensional_Line)
            dlcut.AddClickList("DL_h3")
            dlcut.SetValue(Y, _
                           _Balustrade.Point(3).Y, _
                           Y, _
                           _Balustrade.Point(2).Y, "h3")
            'm4
            dlcut = CType(Collection.Item(5), vp_Dimensional_Line)
            dlcut.AddClickList("DL_h4")
            dlcut.SetValue(_Balustrade.Point(4).X, _
                           _Balustrade.Point(4).Y, _
                           _Balustrade.Point(4).X, _
                           _Balustrade.Point(3).Y, "h4")

            Y = _ElementBounds.X + _ElementBounds.Width
            'm4
            dlcut = CType(Collection.Item(6), vp_Dimensional_Line)
            dlcut.AddClickList("DL_d")
            dlcut.SetValue(Y, _Balustrade.Point(0).Y, _
                           Y, _BRA.Element.Bounds.Y, "d")
            '-----------------------------------------------------------------
            ' SetValue datlines for the Loads
            SetDlLoads(6, Y)
        End Sub
        ''' <summary>
        ''' Case 6 uses the largest pool, slots 0 to 15: f3 one row away from the f and b row, h3 at
        ''' the X of corner 2, three columns of heights left of the profile, f4 and f5 at corner 8's
        ''' height, and h0, h1 and d on the right edge.
        ''' </summary>
        Private Sub SetDLCase6()
            Dim Y As Double = Math.Min(_Balustrade.Point(0).Y, _Slab.Rectangle.Bounds.Y)
            'm12
            Dim dlcut As vp_Dimensional_Line = CType(Collection.Item(0), vp_Dimensional_Line)
            dlcut.AddClickList("DL_f2")
            dlcut.SetValue(_Balustrade.Point(3).X, Y, _
                           _Balustrade.Point(1).X, Y, "f2")
            dlcut = CType(Collection.Item(1), vp_Dimensional_Line)
            dlcut.AddClickList("DL_f")
            dlcut.SetValue(_Balustrade.Point(1).X, Y, _
                           _Balustrade.Point(0).X, Y, "f")

            dlcut = CType(Collection.Item(2), vp_Dimensional_Line)
            dlcut.AddClickList("DL_f1")
            dlcut.SetValue(_Balustrade.Point(0).X, Y, _
                           _Balustrade.Point(12).X, Y, "f1")
            'm2
            dlcut = CType(Collection.Item(3), vp_Dimensional_Line)
            dlcut.AddClickList("DL_b")
            dlcut.SetValue(_Balustrade.Point(12).X, _
                           Y, _
                           _Slab.Rectangle.Bounds.X, _
                           Y, "b")

            ' Here Y is still a vertical coordinate; subtracting the height places f3 one row away
            ' from the f, f1 and b row.
            Y -= dlcut.Height
            dlcut = CType(Collection.Item(4), vp_Dimensional_Line)
            dlcut.AddClickList("DL_f3")
            dlcut.SetValue(_Balustrade.Point(4).X, _
                           Y, _
                           _Balustrade.Point(1).X, _
                           Y, "f3")

            Y = _Balustrade.Point(2).X
            dlcut = CType(Collection.Item(5), vp_Dimensional_Line)
            dlcut.AddClickList("DL_h3")
            dlcut.SetValue(Y, _
                           _Balustrade.Point(7).Y, _
                           Y, _
                           _Balustrade.Point(2).Y, "h3")


            Y = _BasisX
            'm3
            dlcut = CType(Collection.Item(6), vp_Dimensional_Line)
            dlcut.AddClickList("DL_h4")
            dlcut.SetValue(Y, _
                           _Balustrade.Point(6).Y, _
                           Y, _
                           _Balustrade.Point(3).Y, "h4")

            Y -= dlcut.Height
            'm4
            dlcut = CType(Collection.Item(7), vp_Dimensional_Line)
            dlcut.AddClickList("DL_h2")
            dlcut.SetValue(Y, _
                           _Balustrade.Point(3).Y, _
                           Y, _
                           _Balustrade.Point(2).Y, "h2")

            dlcut = CType(Collection.Item(8), vp_Dimensional_Line)
            dlcut.AddClickList("DL_h5")
            dlcut.SetValue(Y, _
                           _Balustrade.Point(4).Y, _
                           Y, _
                           _Balustrade.Point(3).Y, "h5")

            dlcut = CType(Collection.Item(9), vp_Dimensional_Line)
            dlcut.AddClickList("DL_h6")
            dlcut.SetValue(Y, _
                           _Balustrade.Point(8).Y, _
                           Y, _
                           _Balustrade.Point(4).Y, "h6")

            Y -= dlcut.Height
            'm3
            dlcut = CType(Collection.Item(10), vp_Dimensional_Line)
            dlcut.AddClickList("DL_h")
            dlcut.SetValue(Y, _
                           _Balustrade.Point(8).Y, _
                           Y, _
                           _Balustrade.Point(1).Y, "h")


            ' f4 and f5 are measured along the top of the profile, at corner 8's height, rather
            ' than on the baseline.
            Y = _Balustrade.Point(8).Y
            dlcut = CType(Collection.Item(11), vp_Dimensional_Line)
            dlcut.AddClickList("DL_f4")
            dlcut.SetValue(_Balustrade.Point(6).X, _
                           Y, _
                           _Balustrade.Point(5).X, _
                           Y, "f4")

            dlcut = CType(Collection.Item(12), vp_Dimensional_Line)
            dlcut.AddClickList("DL_f5")
            dlcut.SetValue(_Balustrade.Point(8).X, _
                           Y, _
                           _Balustrade.Point(6).X, _
                           Y, "f5")


            Y = _ElementBounds.X + _ElementBounds.Width
            'm4
            dlcut = CType(Collection.Item(13), vp_Dimensional_Line)
            dlcut.AddClickList("DL_h0")
            dlcut.SetValue(Y, _
                           _Balustrade.Point(0).Y, _
                           Y, _
                           _Balustrade.Point(13).Y, "h0")

            dlcut = CType(Collection.Item(14), vp_Dimensional_Line)
            dlcut.AddClickList("DL_h1")
            dlcut.SetValue(Y, _
                           _Balustrade.Point(12).Y, _
                           Y, _
                           _Balustrade.Point(11).Y, "h1")

            Y += dlcut.Height
            'm4
            dlcut = CType(Collection.Item(15), vp_Dimensional_Line)
            dlcut.AddClickList("DL_d")
            dlcut.SetValue(Y, _Balustrade.Point(0).Y, _
                           Y, _BRA.Element.Bounds.Y, "d")

            '-----------------------------------------------------------------
            ' SetValue datlines for the Loads
            SetDlLoads(15, Y)

        End Sub
        ''' <summary>
        ''' Cases 7 to 9 have no "d" line; h0 is measured between corner 0 and the slab top,
        ''' matching the −h0 offset the slab received for these cases.
        ''' </summary>
        Private Sub SetDLCase7()
            Dim Y As Double = Math.Min(_Balustrade.Point(0).Y, _Slab.Rectangle.Bounds.Y)

            Dim dlcut As vp_Dimensional_Line = CType(Collection.Item(0), vp_Dimensional_Line)
            dlcut.AddClickList("DL_b")
            ' The endpoints are swapped as needed so the line always runs from the smaller to the
            ' larger X, whichever side of the slab edge corner 0 lies on.
            If _Balustrade.Point(0).X <= _Slab.Rectangle.Bounds.X Then
                dlcut.SetValue(_Balustrade.Point(0).X, _
                               Y, _
                               _Slab.Rectangle.Bounds.X, _
                               Y, "b")
            Else
                dlcut.SetValue(_Slab.Rectangle.Bounds.X, _
                               Y, _
                               _Balustrade.Point(0).X, _
                               Y, "b")
            End If

            Y -= dlcut.Height
            dlcut = CType(Collection.Item(1), vp_Dimensional_Line)
            dlcut.AddClickList("DL_f")
            dlcut.SetValue(_Balustrade.Point(1).X, Y, _
                           _Balustrade.Point(0).X, Y, "f")

            Y = _BasisX
            dlcut = CType(Collection.Item(2), vp_Dimensional_Line)
            dlcut.AddClickList("DL_h")
            dlcut.SetValue(Y, _
                           _Balustrade.Point(2).Y, _
                           Y, _
                           _Balustrade.Point(1).Y, "h")

            dlcut = CType(Collection.Item(3), vp_Dimensional_Line)
            dlcut.AddClickList("DL_h0")
            dlcut.SetValue(Y, _
                           _Balustrade.Point(0).Y, _
                           Y, _
                           _Slab.Rectangle.Bounds.Y + _Slab.Rectangle.Bounds.Height, "h0")

            Y = _ElementBounds.X + _ElementBounds.Width
            '-----------------------------------------------------------------
            ' SetValue datlines for the Loads
            SetDlLoads(3, Y)

        End Sub
        ''' <summary>
        ''' Case 8 puts b on the baseline and f2 and f one row away. h2 and h3 use the wind-arrow
        ''' column, and h and h0 sit one slot further out. h4 goes on the right edge, and the load
        ''' lines start one slot beyond it.
        ''' </summary>
        Private Sub SetDLCase8()
            Dim Y As Double = Math.Min(_Balustrade.Point(0).Y, _Slab.Rectangle.Bounds.Y)
            Dim dlcut As vp_Dimensional_Line = CType(Collection.Item(0), vp_Dimensional_Line)
            dlcut.AddClickList("DL_b")
            If _Balustrade.Point(0).X <= _Slab.Rectangle.Bounds.X Then
                dlcut.SetValue(_Balustrade.Point(0).X, Y, _
                               _Slab.Rectangle.Bounds.X, Y, "b")
            Else
                dlcut.SetValue(_Slab.Rectangle.Bounds.X, Y, _
                               _Balustrade.Point(0).X, Y, "b")
            End If

            Y -= dlcut.Height
            dlcut = CType(Collection.Item(1), vp_Dimensional_Line)
            dlcut.AddClickList("DL_f2")
            dlcut.SetValue(_Balustrade.Point(3).X, Y, _
                           _Balustrade.Point(1).X, Y, "f2")

            dlcut = CType(Collection.Item(2), vp_Dimensional_Line)
            dlcut.AddClickList("DL_f")
            dlcut.SetValue(_Balustrade.Point(1).X, Y, _
                           _Balustrade.Point(0).X, Y, "f")

            Y = _BasisX

            dlcut = CType(Collection.Item(3), vp_Dimensional_Line)
            dlcut.AddClickList("DL_h2")
            dlcut.SetValue(Y, _
                           _Balustrade.Point(3).Y, _
                           Y, _
                           _Balustrade.Point(2).Y, "h2")

            dlcut = CType(Collection.Item(4), vp_Dimensional_Line)
            dlcut.AddClickList("DL_h3")
            dlcut.SetValue(Y, _
                           _Balustrade.Point(4).Y, _
                           Y, _
                           _Balustrade.Point(3).Y, "h3")

            Y -= dlcut.Height

            dlcut = CType(Collection.Item(5), vp_Dimensional_Line)
            dlcut.AddClickList("DL_h")
            dlcut.SetValue(Y, _
                           _Balustrade.Point(4).Y, _
                           Y, _
                           _Balustrade.Point(1).Y, "h")

            dlcut = CType(Collection.Item(6), vp_Dimensional_Line)
            dlcut.AddClickList("DL_h0")
            dlcut.SetValue(Y, _
                           _Balustrade.Point(0).Y, _
                           Y, _
                           _Slab.Rectangle.Bounds.Y + _Slab.Rectangle.Bounds.Height, "h0")

            Y = _ElementBounds.X + _ElementBounds.Width

            dlcut = CType(Collection.Item(7), vp_Dimensional_Line)
            dlcut.AddClickList("DL_h4")
            dlcut.SetValue(Y, _
                           _Balustrade.Point(5).Y, _
                           Y, _
                           _Balustrade.Point(4).Y, "h4")
            Y += dlcut.Height
            '-----------------------------------------------------------------
            ' SetValue datlines for the Loads
            SetDlLoads(7, Y)
        End Sub
        ''' <summary>
        ''' Case 9 splits the width at the slab edge: f2, then f1 from corner 1 to the slab's left
        ''' X, then f from there to corner 0. h0 stands at corner 1's X, and h4 at corner 4 on the Y
        ''' axis.
        ''' </summary>
        Private Sub SetDLCase9()
            Dim Y As Double = Math.Min(_Balustrade.Point(0).Y, _Slab.Rectangle.Bounds.Y)
            Dim dlcut As vp_Dimensional_Line = CType(Collection.Item(0), vp_Dimensional_Line)
            dlcut.AddClickList("DL_f2")
            dlcut.SetValue(_Balustrade.Point(2).X, Y, _
                      _Balustrade.Point(1).X, Y, "f2")

            dlcut = CType(Collection.Item(1), vp_Dimensional_Line)
            dlcut.AddClickList("DL_f1")
            dlcut.SetValue(_Balustrade.Point(1).X, Y, _
                           _Slab.Rectangle.Bounds.X, Y, "f1")

            dlcut = CType(Collection.Item(2), vp_Dimensional_Line)
            dlcut.AddClickList("DL_f")
            dlcut.SetValue(_Slab.Rectangle.Bounds.X, Y, _
                           _Balustrade.Point(0).X, Y, "f")
            Y = _Balustrade.Point(1).X

            dlcut = CType(Collection.Item(3), vp_Dimensional_Line)

            dlcut.AddClickList("DL_h0")
            dlcut.SetValue(Y, _
                           _Balustrade.Point(0).Y, _
                           Y, _
                           _Slab.Rectangle.Bounds.Y + _Slab.Rectangle.Bounds.Height, "h0")

            Y = _BasisX
            dlcut = CType(Collection.Item(4), vp_Dimensional_Line)
            dlcut.AddClickList("DL_h2")
            dlcut.SetValue(Y, _
                           _Balustrade.Point(2).Y, _
                           Y, _
                           _Balustrade.Point(1).Y, "h2")

            dlcut = CType(Collection.Item(5), vp_Dimensional_Line)
            dlcut.AddClickList("DL_h3")
            dlcut.SetValue(Y, _
                           _Balustrade.Point(3).Y, _
                           Y, _
                           _Balustrade.Point(2).Y, "h3")

            dlcut = CType(Collection.Item(6), vp_Dimensional_Line)
            dlcut.AddClickList("DL_h4")
            dlcut.SetValue(_Balustrade.Point(4).X, _
                           _Balustrade.Point(4).Y, _
                           _Balustrade.Point(4).X, _
                           _Balustrade.Point(3).Y, "h4")

            Y = _ElementBounds.X + _ElementBounds.Width

            '-----------------------------------------------------------------
            ' SetValue datlines for the Loads
            SetDlLoads(6, Y)
        End Sub

    End Class

    ''' <summary>
    ''' Enlarged detail around the BRA part: dimension lines labelled with the drawing value times
    ''' ten, formatted without decimals, plus montage texts and the part marking.
    ''' </summary>
    Private Class GraphicCUT_DLineDetail
        Inherits vp_PartPicture
        Implements IBRAGraphic

        Private _GeoCase As Integer
        Private _DataElement As Data_Element
        Private _Slab As GraphicCUT_Slab
        Private _Balustrade As GraphicCUT_Balustrade
        Private _BRA As GraphicBRAPLAN
        Private _Loads As GraphicCUT_Loads

        Private _ElementBounds As RectangleF

        Private _MinViewDLineDetail As MyPointF = New MyPointF
        Private _MaxViewDLineDetail As MyPointF = New MyPointF
        ''' <summary>
        ''' An upper bound of 7 gives eight texts: 0 and 1 for the M2 heading, 2 and 3 for M1, and 4
        ''' to 7 for the title, fixing, bolt and footnote lines.
        ''' </summary>
        Private _MontageText(7) As vp_Text
        Private _BRAMarking As vp_Text = New vp_Text

        ''' <summary>
        ''' The left value comes from slot 9 when it exists (cases other than 5 and 9) and from slot
        ''' 8 otherwise; the Y comes from slot 5, the overall length line. Both read slots created
        ''' in NewCase.
        ''' </summary>
        Public ReadOnly Property MinViewDLineDetail() As MyPointF
            Get
                Dim Index As Integer = 8
                If Not _GeoCase = 5 And Not _GeoCase = 9 Then Index += 1
                Dim DL As vp_Dimensional_Line = CType(Collection.Item(Index), vp_Dimensional_Line)
                _MinViewDLineDetail.X = DL.Bounds.X
                DL = CType(Collection.Item(5), vp_Dimensional_Line)
                _MinViewDLineDetail.Y = DL.Bounds.Y
                Return _MinViewDLineDetail
            End Get
        End Property
        ''' <summary>
        ''' Right edge of slot 0 and the far end (Y + Height) of slot 8.
        ''' </summary>
        Public ReadOnly Property MaxViewDLineDetail() As MyPointF
            Get
                Dim DL As vp_Dimensional_Line = CType(Collection.Item(0), vp_Dimensional_Line)
                _MaxViewDLineDetail.X = DL.Bounds.X + DL.Bounds.Width
                DL = CType(Collection.Item(8), vp_Dimensional_Line)
                _MaxViewDLineDetail.Y = DL.Bounds.Y + DL.Bounds.Height
                Return _MaxViewDLineDetail
            End Get
        End Property

#Region "Language"
        ''' <summary>
        ''' Shared language object; its Changed event reloads the texts, so the next Modify uses the
        ''' new language.
        ''' </summary>
        Private WithEvents _Language As Language = Language.Obj
        ''' <summary>
        ''' An upper bound of 5 gives six strings, loaded from keys txt_1 to txt_6.
        ''' </summary>
        Private _txt(5) As String

        Private Sub _Language_Changed(ByVal Sender As Object, ByVal e As EventArgs) Handles _Language.Changed
            SetLanguage()
        End Sub
        ''' <summary>
        ''' Loads the "Graphics" section, copies keys txt_1 to txt_6 into _txt(0) to _txt(5), and
        ''' calls Clear once they are copied.
        ''' </summary>
        Private Sub SetLanguage()
            With _Language
                .Load("Graphics")
                For i = 0 To _txt.GetUpperBound(0)
                    _txt(i) = .GetString("txt_" & (i + 1).ToString)
                Next
                .Clear()
            End With
        End Sub

#End Region

        ''' <summary>
        ''' Creates the eight texts once and centres the first four. It loads the strings straight
        ''' away, so _txt is filled before the first Modify.
        ''' </summary>
        Public Sub New(ByVal Slab As GraphicCUT_Slab, ByVal Balustrade As GraphicCUT_Balustrade, _
                       ByVal BRA As GraphicBRAPLAN, ByVal Loads As GraphicCUT_Loads)
            _Slab = Slab
            _Balustrade = Balustrade
            _BRA = BRA
            _Loads = Loads
            For i = 0 To _MontageText.GetUpperBound(0)
                _MontageText(i) = New vp_Text
                If i < 4 Then _MontageText(i).HorizontalAlignment = StringAlignment.Center
            Next
            _BRAMarking.HorizontalAlignment = StringAlignment.Center
            _BRAMarking.VerticalAlignment = StringAlignment.Center
            SetLanguage()
        End Sub

        ''' <summary>
        ''' Rebuilds the slots: 13 lines, or 14 when the case is not 5 or 9, because only those
        ''' other cases use slot 9. The texts and marking are added after the lines, so the lines
        ''' fill the start of Collection and the nine text items its end.
        ''' </summary>
        Public Sub NewCase(ByVal GeoCase As Integer, ByVal DataElement As Data_Element) Implements IBRAGraphic.NewCase
            _GeoCase = GeoCase
            _DataElement = DataElement
            Clear()
            Dim NumberDL As Integer = 12
            If Not _GeoCase = 5 And Not _GeoCase = 9 Then NumberDL += 1
            Dim dlcut As vp_Dimensional_Line
            For i = 0 To NumberDL
                dlcut = New vp_Dimensional_Line(Viewport)
                ' MLFakt is set to 0.5 for every detail line.
                dlcut.MLFakt = 0.5!
                Add(dlcut)
                dlcut.Visible = False
            Next
            For i = 0 To _MontageText.GetUpperBound(0)
                Add(_MontageText(i))
            Next
            Add(_BRAMarking)
        End Sub

        ''' <summary>
        ''' Lays out the detail in rows around the BRA element: a row at its top, two rows stepped
        ''' out by line height, a row along its lower edge, then the texts.
        ''' </summary>
        Public Sub Modify() Implements IBRAGraphic.Modify
            _Slab.Reset()
            _Balustrade.Reset()
            _BRA.Reset()
            _Loads.Reset()

            Dim bA As Single
            Dim bI As Single
            Dim Y As Double
            Dim Z As Double
            Dim tp As vp_Viewport.eTextPortrayal

            Dim DL As vp_Dimensional_Line
            Y = _BRA.Element.Bounds.Y
            DL = CType(Collection.Item(0), vp_Dimensional_Line)
            ' A 6.5 segment is drawn left of corner 1 and labelled 65, ten times the drawing value
            ' like the other labels. y and lk follow further left, each labelled with its value
            ' times ten; for example, y 12.5 gives "125".
            DL.SetValue(_BRA.Element.Point(1).X - 6.5, Y, _
                        _BRA.Element.Point(1).X, Y, 65.ToString("0"))
            DL = CType(Collection.Item(1), vp_Dimensional_Line)
            DL.SetValue(_BRA.Element.Point(1).X - 6.5 - _DataElement.BRA.y, Y, _
                        _BRA.Element.Point(1).X - 6.5, Y, (_DataElement.BRA.y * 10.0).ToString("0"))

            DL = CType(Collection.Item(2), vp_Dimensional_Line)
            DL.SetValue(_BRA.Element.Point(1).X - 6.5 - _DataElement.BRA.y - _DataElement.BRA.lk, Y, _
                        _BRA.Element.Point(1).X - 6.5 - _DataElement.BRA.y, Y, (_DataElement.BRA.lk * 10.0).ToString("0"))
            ' Moves to the next row, one line height away.
            Y -= DL.Height
            ' Without a BRA part, bA, bI and Z are the first table row's te, uR and i over ten.
            ' With a part, bA is built as bI + Z + Cnom/10; for example, uR 40, i 20 and Cnom 30
            ' give bI 4, Z 2 and bA 9.
            If _DataElement.BRA.Selected = Data_BRA.eBRA.BRA_NONE Then
                bA = BRAData.Obj.Balustrade(0).te / 10
                bI = BRAData.Obj.Balustrade(0).uR / 10
                Z = BRAData.Obj.Balustrade(0).i / 10
            Else
                bI = BRAData.Obj.Balustrade(_DataElement.BRA.Selected - 1).uR / 10.0!
                Z = BRAData.Obj.Balustrade(_DataElement.BRA.Selected - 1).i / 10.0!
                bA = bI + Z + _DataElement.Reinforcement.Cnom / 10.0!
            End If

            DL = CType(Collection.Item(3), vp_Dimensional_Line)
            DL.SetValue(_Balustrade.Point(0).X - bA, Y, _
                        _Balustrade.Point(0).X, Y, (bA * 10.0!).ToString("0"))

            DL = CType(Collection.Item(4), vp_Dimensional_Line)
            ' The label is BRA.Length minus bA × 10; for example, Length 300 and bA 9 give "210".
            DL.SetValue(_Balustrade.Point(0).X, Y, _
                        _BRA.Element.Point(1).X, Y, (_DataElement.BRA.Length - bA * 10.0!).ToString("0"))
            Y -= DL.Height

            ' Third row: overall length from bA left of balustrade corner 0 to BRA corner 1,
            ' labelled with the BRA length itself.
            DL = CType(Collection.Item(5), vp_Dimensional_Line)
            DL.SetValue(_Balustrade.Point(0).X - bA, Y, _
                        _BRA.Element.Point(1).X, Y, _DataElement.BRA.Length.ToString("0"))

            Y = _BRA.Element.Bounds.Y + _BRA.Element.Bounds.Height
            ' Along the lower edge of the BRA element, three consecutive segments from corner 0:
            ' bI, then Z, then the rest up to bA. In the example above, the labels are 40, 20 and
            ' 30.
            DL = CType(Collection.Item(6), vp_Dimensional_Line)
            DL.SetValue(_BRA.Element.Point(0).X + bI, Y, _
                           _BRA.Element.Point(0).X, Y, (bI * 10.0!).ToString("0"))

            DL = CType(Collection.Item(7), vp_Dimensional_Line)
            DL.SetValue(_BRA.Element.Point(0).X + bI + Z, Y, _
                           _BRA.Element.Point(0).X + bI, Y, (Z * 10.0!).ToString("0"))

            DL = CType(Collection.Item(8), vp_Dimensional_Line)
            DL.SetValue(_BRA.Element.Point(0).X + bA, Y, _
                           _BRA.Element.Point(0).X + bI + Z, Y, ((bA - bI - Z) * 10.0!).ToString("0"))

            ' Only cases other than 5 and 9 have slot 9: it runs from bA left of corner 0 to
            ' balustrade corner 1, labelled with that distance times ten.
            If Not _GeoCase = 5 And Not _GeoCase = 9 Then
                DL = CType(Collection.Item(9), vp_Dimensional_Line)
                DL.SetValue(_Balustrade.Point(0).X - bA, Y, _
                               _Balustrade.Point(1).X, Y, ((_Balustrade.Point(0).X - bA - _Balustrade.Point(1).X) * 10.0!).ToString("0"))
            End If

            DL = CType(Collection.Item(10), vp_Dimensional_Line)
            ' Text layout is switched only for this SetValue and then restored. The Dh* line
            ' stands at the slab's left X, from the slab top to BRA corner 1, with bottom-centred
            ' text, and is hidden when the part is cast into concrete.
            tp = DL.TextPortrayal
            DL.TextPortrayal = vp_Viewport.eTextPortrayal.vp_Rotate_NoChange
            DL.SetValue(_Slab.Bounds.X, _
                       _Slab.Bounds.Y + _Slab.Bounds.Height, _
                       _Slab.Bounds.X, _BRA.Element.Point(1).Y, "Dh*", vp_DimensionalObject.DL_TextAlign.BottomCenter)
            DL.TextPortrayal = tp
            DL.Visible = Not _DataElement.BRA.CastIntoConcrete

            Y = _BRA.Element.Point(2).Y
            ' Points to the last two dimension lines whatever the case: the nine text items sit at
            ' the end of Collection, so Count − 11 is the second-to-last line. With 14 lines,
            ' Count is 23 and li is 12; with 13 lines, Count is 22 and li is 11.
            Dim li As Integer = Collection.Count - 2 - _MontageText.GetUpperBound(0) - 2
            DL = CType(Collection.Item(li), vp_Dimensional_Line)
            ' Horizontal line from the left end of the y segment to the slab's left X, at BRA
            ' corner 2's height. The next line moves one height along only when this one is shown.
            DL.SetValue(_BRA.Element.Point(1).X - 6.5 - _DataElement.BRA.y, Y, _
                        _Slab.Bounds.X, Y, ((_BRA.Element.Point(1).X - 6.5 - _DataElement.BRA.y - _Slab.Bounds.X) * 10.0!).ToString("0"))
            If Not _DataElement.BRA.CastIntoConcrete Then
                Y += DL.Height
                DL.Visible = True
            Else
                DL.Visible = False
            End If

            li += 1
            DL = CType(Collection.Item(li), vp_Dimensional_Line)
            ' Last line: from BRA corner 1 to the slab's left X, labelled with that distance times
            ' ten.
            DL.SetValue(_BRA.Element.Point(1).X, Y, _
                        _Slab.Bounds.X, Y, ((_BRA.Element.Point(1).X - _Slab.Bounds.X) * 10.0!).ToString("0"))

            ' The montage texts and marking appear only when the part is not cast into concrete
            ' and a BRA part is selected; otherwise they are all hidden.
            If Not _DataElement.BRA.CastIntoConcrete And Not _DataElement.BRA.Selected = Data_BRA.eBRA.BRA_NONE Then
                Dim X = _BRA.Element.Point(1).X - 6.5 - _DataElement.BRA.y
                Y = _BRA.Element.Point(2).Y + 1.0!
                Dim OffsetY = 2.0!
                ' The M2 heading (texts 0 and 1) appears only for the Adjust type; texts 2 to 7
                ' are shown in this branch, except text 6 for the "N.N" fixing.
                If _DataElement.BRA.Type = Data_BRA.eBRAType.Adjust Then
                    _MontageText(0).SetValue(X, Y + OffsetY, _txt(0))
                    _MontageText(1).SetValue(X, Y, String.Format("BRA - M2 - {0}", _DataElement.BRA.Selected.ToString))
                    _MontageText(0).Visible = True
                    _MontageText(1).Visible = True
                Else
                    _MontageText(0).Visible = False
                    _MontageText(1).Visible = False
                End If
                ' The M1 heading sits at the right end of the y segment, 6.5 left of BRA corner 1,
                ' with its second line OffsetY below the first.
                X = _BRA.Element.Point(1).X - 6.5
                _MontageText(2).SetValue(X, Y + OffsetY, _txt(0))
                _MontageText(3).SetValue(X, Y, String.Format("BRA - M1 - {0}", _DataElement.BRA.Selected.ToString))
                Y += 6.0
                ' The lower block is centred on the y segment and shifted 7.5 further left; the
                ' title is written 2 × OffsetY = 4 units from the row, in underlined Arial 8.
                X = _BRA.Element.Point(1).X - 6.5 - _DataElement.BRA.y / 2.0! - 7.5
                _MontageText(4).SetValue(X, Y + 2 * OffsetY, _txt(1), New Font("Arial", 8.0!, FontStyle.Underline))
                If _DataElement.BRA.RecommendedFixing = "N.N" Then
                    ' For "N.N", the bolt size is parsed from the bearing's bolt text: the two
                    ' characters right after the first "M", converted to Single, so "M16" gives
                    ' 16. The text must hold at least two characters after that M. The value fills
                    ' the placeholder in _txt(4).
                    Dim d = CType(BRAData.Obj.Bearing(_DataElement.BRA.Selected - 1).Bolt.Substring(BRAData.Obj.Bearing(_DataElement.BRA.Selected - 1).Bolt.IndexOf("M") + 1, 2), Single)
                    _MontageText(5).SetValue(X, Y + OffsetY, String.Format(_txt(4), d))
                Else
                    _MontageText(5).SetValue(X, Y + OffsetY, String.Format("{0} {1}", _txt(2), _DataElement.BRA.RecommendedFixing))
                    _MontageText(6).SetValue(X, Y, String.Format("{0} {1}", _txt(3), BRAData.Obj.Bearing(_DataElement.BRA.Selected - 1).Bolt))
                End If
                Y += 12.0!
                ' The footnote range depends on the marking: markings containing "BRA NJ" or "BRA
                ' AJ" get 15 - 25 mm, all others 5 - 10 mm.
                If _DataElement.BRA.Marking.Contains("BRA NJ") Or _DataElement.BRA.Marking.Contains("BRA AJ") Then
                    _MontageText(7).SetValue(X, Y, String.Format("* {0}: Dh = 15 - 25 mm", _txt(5)))
                Else
                    _MontageText(7).SetValue(X, Y, String.Format("* {0}: Dh = 5 - 10 mm", _txt(5)))
                End If
                ' Texts 2 to 7 are shown together; text 6 is then hidden again for "N.N", where no
                ' bolt line was written.
                For i = 2 To _MontageText.GetUpperBound(0)
                    _MontageText(i).Visible = True
                Next
                If _DataElement.BRA.RecommendedFixing = "N.N" Then _MontageText(6).Visible = False
                ' The marking is centred on the y segment, halfway between BRA corners 2 and 1.
                _BRAMarking.SetValue(_BRA.Element.Point(1).X - 6.5 - _DataElement.BRA.y / 2.0!, _
                                     (_BRA.Element.Point(2).Y + _BRA.Element.Point(1).Y) / 2.0!, _DataElement.BRA.Marking)
                _BRAMarking.Visible = True
            Else
                For i = 0 To _MontageText.GetUpperBound(0)
                    _MontageText(i).Visible = False
                Next
                _BRAMarking.Visible = False
            End If


        End Sub

    End Class

End Class
