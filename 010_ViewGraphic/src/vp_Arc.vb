''' <summary>
''' Models a circular arc by its center, its radius and three points on the curve: start, middle and
''' end. Move, Drive and Mirror transform those points. Draw and DXF derive the angles again from
''' the points with Atan2 rather than from the stored angles, and then normalise them in different
''' ways for the screen and for DXF. SetMinMax reports the three curve points to the viewport, plus
''' any axis extreme that the stored angle range crosses, and then SetBounds builds the box.
''' </summary>
<Serializable()> _
Public NotInheritable Class vp_Arc
    Inherits vp_LineBase

    Private mMPoint As vp_Point = New vp_Point(0, 0)
    ''' <summary>
    ''' Scratch point one radius above the center; Draw rebuilds it each time to measure the
    ''' on-screen radius.
    ''' </summary>
    Private mRadiusPoint As vp_Point = New vp_Point(1, 0)
    ''' <summary>
    ''' Curve points; SetValue places them, and Move, Drive and Mirror transform them together with
    ''' the center.
    ''' </summary>
    Private mStartAnglePoint As vp_Point = New vp_Point(1, 0)
    Private mMidAnglePoint As vp_Point = New vp_Point(1, 1)
    Private mEndAnglePoint As vp_Point = New vp_Point(0, 1)
    Private _Radius As Double
    ''' <summary>
    ''' Angles in degrees as passed to SetValue; SetMinMax reads them, while the transforms change
    ''' only the points.
    ''' </summary>
    Private _StartAngle As Double
    Private _EndAngle As Double

    Public ReadOnly Property MPoint() As vp_Point
        Get
            Return mMPoint
        End Get
    End Property
    Public ReadOnly Property Radius() As Double
        Get
            Return _Radius
        End Get
    End Property
    Sub New()
        MyBase.New()
    End Sub

    Sub New(ByRef _Viewport As vp_Viewport)
        MyClass.New()
        Me.Viewport = _Viewport
    End Sub

    ''' <summary>
    ''' Each curve point starts at angle zero, (X + r, Y), and is turned about the center; the
    ''' middle point uses the mean angle, e.g. 30 and 120 give 75 degrees.
    ''' </summary>
    Public Overloads Sub SetValue(ByVal X As Double, ByVal Y As Double, ByVal r As Double, ByVal StartAngle As Double, ByVal EndAngle As Double)
        Me.mMPoint.X = X
        Me.mMPoint.Y = Y
        Me._Radius = r
        Me._StartAngle = StartAngle
        Me._EndAngle = EndAngle

        Me.mStartAnglePoint = New vp_Point(X + r, Y)
        Geo.DrivePoint_DEG(Me.mStartAnglePoint, Me.mMPoint, StartAngle)

        Me.mMidAnglePoint = New vp_Point(X + r, Y)
        Geo.DrivePoint_DEG(Me.mMidAnglePoint, Me.mMPoint, (StartAngle + EndAngle) / 2)

        Me.mEndAnglePoint = New vp_Point(X + r, Y)
        Geo.DrivePoint_DEG(Me.mEndAnglePoint, Me.mMPoint, EndAngle)

        Me.SetMinMax()

    End Sub

    Public Overrides Sub Draw(ByRef objG As System.Drawing.Graphics)
        Dim objPen As New Pen(Color.FromArgb(Me.Transparent, Me.LineColor), Me.CurrentLineWith)
        'Linientyp
        objPen.DashStyle = Me.LineStyle
        Me.mRadiusPoint.X = Me.mMPoint.X
        Me.mRadiusPoint.Y = Me.mMPoint.Y + Me._Radius

        ' Atan2 gives the math angle of the start point, which is negated because GDI+ counts
        ' angles clockwise; e.g. a start point at 30 degrees becomes -30.
        Dim StartAngle As Double = -Convert.ToSingle(System.Math.Atan2(Me.mStartAnglePoint.Y - Me.MPoint.Y, Me.mStartAnglePoint.X - Me.MPoint.X) * 180 / System.Math.PI)
        Dim EndAngle As Double = -Convert.ToSingle(System.Math.Atan2(Me.mEndAnglePoint.Y - Me.MPoint.Y, Me.mEndAnglePoint.X - Me.MPoint.X) * 180 / System.Math.PI)

        ' Both angles are pushed into (-360, 0]. If the end then lies above the start, the start
        ' is raised by 360 so the sweep End - Start stays negative. E.g. start 300 and end 30
        ' become -300 and -30, then the start becomes 60, and the sweep is -90.
        If StartAngle > 0 Then StartAngle -= 360
        If EndAngle > 0 Then EndAngle -= 360

        If EndAngle > StartAngle Then StartAngle += 360

        Me.Viewport.TransformPoint(Me.mMPoint)
        Me.Viewport.TransformPoint(Me.mRadiusPoint)

        ' The square around the center has half-side d = center.YDraw - radiusPoint.YDraw; e.g.
        ' center (100,100) and radius point (100,80) give d = 20 and the rectangle (80, 80, 40,
        ' 40).
        Dim a As RectangleF = New RectangleF(Me.mMPoint.XDraw - (Me.mMPoint.YDraw - Me.mRadiusPoint.YDraw), Me.mMPoint.YDraw - (Me.mMPoint.YDraw - Me.mRadiusPoint.YDraw), 2 * (Me.mMPoint.YDraw - Me.mRadiusPoint.YDraw), 2 * (Me.mMPoint.YDraw - Me.mRadiusPoint.YDraw))

        objG.DrawArc(objPen, a, StartAngle, EndAngle - StartAngle)

        objPen.Dispose()

    End Sub
    Public Overrides Sub DXF()
        Dim StartAngle As Single = Convert.ToSingle(System.Math.Atan2(Me.mStartAnglePoint.Y - Me.MPoint.Y, Me.mStartAnglePoint.X - Me.MPoint.X) * 180 / System.Math.PI)
        Dim EndAngle As Single = Convert.ToSingle(System.Math.Atan2(Me.mEndAnglePoint.Y - Me.MPoint.Y, Me.mEndAnglePoint.X - Me.MPoint.X) * 180 / System.Math.PI)

        ' DXF keeps counterclockwise angles. Both angles are moved into [0, 360), and if the end
        ' is below the start, the start drops by 360. So start 300 and end 30 are written as -60
        ' and 30.
        If StartAngle < 0 Then StartAngle += 360
        If EndAngle < 0 Then EndAngle += 360

        If EndAngle < StartAngle Then StartAngle -= 360

        clsDXF.Obj.DXFARC(Me.Viewport.DXFLayer, Me.DXFColor, Me.mMPoint.X, Me.mMPoint.Y, Me._Radius, StartAngle, EndAngle)

    End Sub

    ''' <summary>
    ''' Center and all three curve points shift by the same offset, so the radius and the stored
    ''' angles are unaffected.
    ''' </summary>
    Public Overrides Sub Move(ByVal dx As Double, ByVal dy As Double)
        Me.mMPoint.X += dx
        Me.mMPoint.Y += dy
        Me.mStartAnglePoint.X += dx
        Me.mStartAnglePoint.Y += dy
        Me.mMidAnglePoint.X += dx
        Me.mMidAnglePoint.Y += dy
        Me.mEndAnglePoint.X += dx
        Me.mEndAnglePoint.Y += dy

        Me.SetMinMax()

    End Sub

    Public Overrides Sub Drive(ByVal DrivePoint As vp_Point, ByVal Angle As Double)
        Geo.DrivePoint_DEG(Me.mMPoint, DrivePoint, Angle)
        Geo.DrivePoint_DEG(Me.mStartAnglePoint, DrivePoint, Angle)
        Geo.DrivePoint_DEG(Me.mMidAnglePoint, DrivePoint, Angle)
        Geo.DrivePoint_DEG(Me.mEndAnglePoint, DrivePoint, Angle)
        Me.SetMinMax()
    End Sub

    Public Overrides Sub Mirror(ByVal BasisPoint As vp_Point, ByVal Angle As Double)

        Geo.Mirror(Me.mMPoint, BasisPoint, Angle)
        Geo.Mirror(Me.mStartAnglePoint, BasisPoint, Angle)
        Geo.Mirror(Me.mMidAnglePoint, BasisPoint, Angle)
        Geo.Mirror(Me.mEndAnglePoint, BasisPoint, Angle)

        ' Mirroring reverses the direction of travel, so start and end are swapped; Draw and DXF,
        ' which always sweep one way from start to end, then cover the mirrored arc rather than
        ' its complement.
        Dim mSwap As vp_Point = Me.mStartAnglePoint
        Me.mStartAnglePoint = Me.mEndAnglePoint
        Me.mEndAnglePoint = mSwap

        Me.SetMinMax()

    End Sub

    Public Overrides Sub Reset()
        If Me.Visible Then
            Me.SetMinMax()
        End If
    End Sub
    ''' <summary>
    ''' The box spans the start, middle and end points only; the center and the axis extremes that
    ''' SetMinMax adds are not part of it.
    ''' </summary>
    Protected Overrides Sub SetBounds()
        Dim xMin As Double
        Dim xMax As Double
        Dim yMin As Double
        Dim yMax As Double

        xMin = Me.mStartAnglePoint.X
        xMax = Me.mStartAnglePoint.X
        yMin = Me.mStartAnglePoint.Y
        yMax = Me.mStartAnglePoint.Y

        xMin = System.Math.Min(xMin, Me.mMidAnglePoint.X)
        xMax = System.Math.Max(xMax, Me.mMidAnglePoint.X)
        yMin = System.Math.Min(yMin, Me.mMidAnglePoint.Y)
        yMax = System.Math.Max(yMax, Me.mMidAnglePoint.Y)

        xMin = System.Math.Min(xMin, Me.mEndAnglePoint.X)
        xMax = System.Math.Max(xMax, Me.mEndAnglePoint.X)
        yMin = System.Math.Min(yMin, Me.mEndAnglePoint.Y)
        yMax = System.Math.Max(yMax, Me.mEndAnglePoint.Y)

        Me._Bounds.X = xMin
        Me._Bounds.Y = yMin

        Me._Bounds.Height = yMax - yMin
        Me._Bounds.Width = xMax - xMin

    End Sub

    Protected Overrides Sub SetMinMax()
        Me.Viewport.MinMaxXY(Me.mStartAnglePoint)
        Me.Viewport.MinMaxXY(Me.mMidAnglePoint)
        Me.Viewport.MinMaxXY(Me.mEndAnglePoint)
        Dim mDummy As New vp_Point(0, 0)
        ' An axis direction whose angle lies in [Start, End) also has its extreme point on the
        ' circle reported; e.g. 45 to 135 crosses 90 and adds (X, Y + r). The stored angles are
        ' used literally, so the 0-degree point is added only when the start is at or below zero.
        If (Me._StartAngle <= 0 And (Me._EndAngle > 0)) Then
            mDummy.X = Me.mMPoint.X + Me._Radius
            mDummy.Y = Me.mMPoint.Y
            Me.Viewport.MinMaxXY(mDummy)
        End If
        If (Me._StartAngle <= 90 And (Me._EndAngle > 90)) Then
            mDummy.X = Me.mMPoint.X
            mDummy.Y = Me.mMPoint.Y + Me._Radius
            Me.Viewport.MinMaxXY(mDummy)
        End If
        If (Me._StartAngle <= 180 And (Me._EndAngle > 180)) Then
            mDummy.X = Me.mMPoint.X - Me._Radius
            mDummy.Y = Me.mMPoint.Y
            Me.Viewport.MinMaxXY(mDummy)
        End If
        If (Me._StartAngle <= 270 And (Me._EndAngle > 270)) Then
            mDummy.X = Me.mMPoint.X
            mDummy.Y = Me.mMPoint.Y - Me._Radius
            Me.Viewport.MinMaxXY(mDummy)
        End If
        Me.SetBounds()

    End Sub
End Class
