' Holds an open-ended list of world points that forms a filled polygon. Points are set one by one
' or placed relative to the most recently set or added point, which _LastPoint tracks. Delta and
' curve helpers can also work in a transformed space: a point is pushed through the given matrix,
' offset there, and mapped back through an inverted copy of that matrix. Every change ends in
' SetMinMax, which reports each point to the viewport and recomputes the bounding box.
Imports System.Drawing.Drawing2D

<Serializable()> _
Public Class vp_Polygon
    Inherits vp_AreaBasis

    Private mPoint As ArrayList = New ArrayList
    ''' <summary>
    ''' Base for the delta methods; Clear and FreeObject empty the list but leave this reference as
    ''' it is.
    ''' </summary>
    Private _LastPoint As vp_Point = Nothing

    Default Public ReadOnly Property Point(ByVal Index As Integer) As vp_Point
        Get
            Return mPoint(Index)
        End Get
    End Property

    Public ReadOnly Property LastPoint() As vp_Point
        Get
            Return _LastPoint
        End Get
    End Property
    Public ReadOnly Property Count() As Integer
        Get
            Return mPoint.Count
        End Get
    End Property
    Sub New()
        MyBase.New()
        Me.mPoint.Clear()
    End Sub

    Sub New(ByRef _Viewport As vp_Viewport)
        MyClass.New()
        Me.Viewport = _Viewport
    End Sub

    ''' <summary>
    ''' Appends n points at the origin for SetPoint and SetPointDelta to fill; n &lt;= 0 adds none.
    ''' </summary>
    Sub CreatePoints(ByVal n As Integer)
        Dim i As Integer

        For i = 1 To n
            mPoint.Add(New vp_Point(0, 0))
        Next
    End Sub
    ''' <summary>
    ''' The index must already exist; the point set here becomes the new base for SetPointDelta.
    ''' </summary>
    Public Sub SetPoint(ByVal Index As Integer, ByVal X As Double, ByVal Y As Double)

        Me.Point(Index).X = X
        Me.Point(Index).Y = Y
        Me.SetMinMax()
        _LastPoint = Me.Point(Index)
    End Sub
    ''' <summary>
    ''' Places an existing point at _LastPoint + (dx, dy) and makes it the new base; with no base
    ''' yet, nothing happens.
    ''' </summary>
    Public Sub SetPointDelta(ByVal Index As Integer, ByVal dx As Double, ByVal dy As Double)
        If _LastPoint IsNot Nothing Then
            Me.Point(Index).X = _LastPoint.X + dx
            Me.Point(Index).Y = _LastPoint.Y + dy
            Me.SetMinMax()
            _LastPoint = Me.Point(Index)
        End If
    End Sub
    ''' <summary>
    ''' Appends _LastPoint + (dx, dy); without a base, the delta is taken relative to the origin.
    ''' </summary>
    Public Sub NewPointDelta(ByVal dx As Single, ByVal dy As Single)
        If _LastPoint IsNot Nothing Then
            _LastPoint = New vp_Point(_LastPoint.X + dx, _LastPoint.Y + dy)
        Else
            _LastPoint = New vp_Point(dx, dy)
        End If
        mPoint.Add(_LastPoint)
        Me.SetMinMax()
    End Sub
    ''' <summary>
    ''' The offset is applied in the matrix's space. E.g. with a matrix that scales by 2, the base
    ''' (1,1) maps to (2,2), adding (2,0) gives (4,2), and the inverse brings this back to (2,1).
    ''' Values pass through PointF, so the coordinates are rounded to Single.
    ''' </summary>
    Public Sub NewPointDelta(ByVal dx As Single, ByVal dy As Single, ByVal TMatrix As System.Drawing.Drawing2D.Matrix)
        If _LastPoint Is Nothing Then _LastPoint = New vp_Point(0, 0)
        ' Cloned so that the caller's matrix is not inverted in place.
        Dim MMatrix As Matrix = TMatrix.Clone

        MMatrix.Invert()
        Dim pts() As PointF = {New PointF(Convert.ToSingle(_LastPoint.X), Convert.ToSingle(_LastPoint.Y))}
        TMatrix.TransformPoints(pts)

        pts(0).X += dx
        pts(0).Y += dy

        MMatrix.TransformPoints(pts)

        _LastPoint = New vp_Point(pts(0).X, pts(0).Y)

        mPoint.Add(_LastPoint)
        Me.SetMinMax()
    End Sub
    ''' <summary>
    ''' The given instance itself is stored, so later changes to P move this vertex too.
    ''' </summary>
    Public Sub NewPoint(ByVal P As vp_Point)
        mPoint.Add(P)
        _LastPoint = P
        Me.SetMinMax()
    End Sub
    Public Sub NewPoint(ByVal X As Single, ByVal Y As Single)
        _LastPoint = New vp_Point(X, Y)
        mPoint.Add(_LastPoint)
        Me.SetMinMax()
    End Sub
    ''' <summary>
    ''' Appends nRad points on an arc by turning the last point about the pivot LastPoint + (x, y)
    ''' in steps of Alfa / nRad degrees. E.g. last point (0,0), x = 1, y = 0, Alfa = 90 and nRad = 3
    ''' add that point turned by 30, 60 and 90 degrees about (1,0). A last point must exist, and
    ''' nRad = 0 adds nothing.
    ''' </summary>
    Public Sub CreateCurve(ByVal x As Double, ByVal y As Double, ByVal Alfa As Double, ByVal nRad As Integer)
        Dim StartPoint As vp_Point = Me.LastPoint.Clone
        Dim RotationPoint As vp_Point = Me.LastPoint.Clone
        Dim CurvePoint As vp_Point
        Dim PointAngle As Double

        PointAngle = Alfa / nRad

        StartPoint.X += x
        StartPoint.Y += y

        For i As Integer = 1 To nRad
            CurvePoint = RotationPoint.Clone()
            Geo.DrivePoint_DEG(CurvePoint, StartPoint, PointAngle * i)
            ' NewPoint moves _LastPoint forward, but every step turns the same saved
            ' RotationPoint, so each angle counts from the original point.
            Me.NewPoint(CurvePoint)
        Next
    End Sub
    ''' <summary>
    ''' Builds the same curve, but the pivot and the rotated point are taken into the matrix's
    ''' space, where the (x, y) offset and the rotation are applied; each result is mapped back
    ''' through the inverse before it is added.
    ''' </summary>
    Public Sub CreateCurve(ByVal x As Double, ByVal y As Double, ByVal Alfa As Double, ByVal nRad As Integer, ByVal TMatrix As Matrix)
        Dim StartPoint As vp_Point = Me.LastPoint.Clone
        Dim RotationPoint As vp_Point = Me.LastPoint.Clone
        Dim CurvePoint As vp_Point
        Dim PointAngle As Double

        PointAngle = Alfa / nRad

        Dim MMatrix As Matrix = TMatrix.Clone
        MMatrix.Invert()

        Dim pts() As PointF = {New PointF(Convert.ToSingle(StartPoint.X), Convert.ToSingle(StartPoint.Y)), _
                               New PointF(Convert.ToSingle(RotationPoint.X), Convert.ToSingle(RotationPoint.Y))}

        TMatrix.TransformPoints(pts)
        StartPoint.X = pts(0).X + x
        StartPoint.Y = pts(0).Y + y

        RotationPoint.X = pts(1).X
        RotationPoint.Y = pts(1).Y

        For i As Integer = 1 To nRad
            CurvePoint = RotationPoint.Clone()
            Geo.DrivePoint_DEG(CurvePoint, StartPoint, PointAngle * i)

            pts(0).X = Convert.ToSingle(CurvePoint.X)
            pts(0).Y = Convert.ToSingle(CurvePoint.Y)

            ' Both array entries are transformed, but only the first one is read.
            MMatrix.TransformPoints(pts)

            CurvePoint.X = pts(0).X
            CurvePoint.Y = pts(0).Y

            Me.NewPoint(CurvePoint)
        Next
    End Sub

    Public Overrides Sub Draw(ByRef objG As System.Drawing.Graphics)
        Dim objPen As New Pen(Color.FromArgb(Me.Transparent, Me.LineColor), Me.CurrentLineWith)
        Dim GraphicsBrush As New SolidBrush(Color.FromArgb(Me.Transparent, Me.GetFillColor))

        ' Sized to the point count; with 0 points this is an empty array whose upper bound is -1.
        Dim Points(Me.mPoint.Count - 1) As PointF

        ' An upper bound of at least 2 means three or more points; fewer draw nothing, though the
        ' pen and brush are still disposed.
        If Points.GetUpperBound(0) >= 2 Then

            'Linientyp
            objPen.DashStyle = Me.LineStyle

            For i As Integer = 0 To Points.GetUpperBound(0)
                ' TransformPoint refreshes each vertex's XDraw and YDraw before they are copied.
                Me.Viewport.TransformPoint(Me.Point(i))
                Points(i) = New PointF(Me.Point(i).XDraw, Me.Point(i).YDraw)
            Next

            objG.FillPolygon(GraphicsBrush, Points)
            objG.DrawPolygon(objPen, Points)

        End If

        objPen.Dispose()
        GraphicsBrush.Dispose()
    End Sub
    Public Overrides Sub Move(ByVal dx As Double, ByVal dy As Double)

        For i As Integer = 0 To mPoint.Count - 1
            Me.Point(i).X += dx
            Me.Point(i).Y += dy
        Next

        Me.SetMinMax()
    End Sub

    Public Overrides Sub DXF()
        clsDXF.Obj.DXF_Polyline_Start(Me.Viewport.DXFLayer, Me.DXFColor)

        ' Writes one polyline with the vertices in list order.
        For i As Integer = 0 To mPoint.Count - 1
            clsDXF.Obj.DXF_Polyline_InsertPunkt(Me.Viewport.DXFLayer, Me.DXFColor, Me.Point(i).X, Me.Point(i).Y)
        Next

        clsDXF.Obj.DXF_Polyline_Ende(Me.Viewport.DXFLayer)

    End Sub

    Public Overrides Sub FreeObject()
        Me.mPoint.Clear()
        MyBase.FreeObject()
    End Sub

    Public Overrides Sub Drive(ByVal DrivePoint As vp_Point, ByVal Angle As Double)

        For i As Integer = 0 To mPoint.Count - 1
            Geo.DrivePoint_DEG(Me.Point(i), DrivePoint, Angle)
        Next

        Me.SetMinMax()
    End Sub

    Public Overrides Sub Mirror(ByVal BasisPoint As vp_Point, ByVal Angle As Double)

        For i As Integer = 0 To mPoint.Count - 1
            Geo.Mirror(Me.Point(i), BasisPoint, Angle)
        Next

        Me.SetMinMax()

    End Sub


    Public Overrides Sub Reset()
        If Me.Visible Then
            Me.SetMinMax()
        End If
    End Sub
    Protected Overrides Sub SetBounds()
        Dim xMin As PointF
        Dim xMax As PointF

        ' With no points, the previous bounds stay as they are.
        If Me.mPoint.Count = 0 Then Exit Sub

        ' PointF holds the running minimum and maximum, so the box is computed in single
        ' precision.
        xMin = New PointF
        xMax = New PointF
        xMin.X = Me.Point(0).X
        xMin.Y = Me.Point(0).Y
        xMax.X = Me.Point(0).X
        xMax.Y = Me.Point(0).Y

        For i As Integer = 1 To mPoint.Count - 1
            xMin.X = System.Math.Min(xMin.X, Me.Point(i).X)
            xMax.X = System.Math.Max(xMax.X, Me.Point(i).X)
            xMin.Y = System.Math.Min(xMin.Y, Me.Point(i).Y)
            xMax.Y = System.Math.Max(xMax.Y, Me.Point(i).Y)
        Next

        Me._Bounds.X = xMin.X
        Me._Bounds.Y = xMin.Y
        Me._Bounds.Width = xMax.X - xMin.X
        Me._Bounds.Height = xMax.Y - xMin.Y

    End Sub

    Protected Overrides Sub SetMinMax()
        For i As Integer = 0 To mPoint.Count - 1
            Me.Viewport.MinMaxXY(Me.Point(i))
        Next
        Me.SetBounds()
    End Sub
    ''' <summary>
    ''' Empties only the point list; _LastPoint is kept.
    ''' </summary>
    Public Overrides Sub Clear()
        Me.mPoint.Clear()
    End Sub

End Class
