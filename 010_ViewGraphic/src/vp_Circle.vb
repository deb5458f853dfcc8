''' <summary>
''' Models a filled circle by its center and radius. mRadiusPoint is a scratch point that Draw, DXF
''' and SetMinMax each place where they need it, so it carries nothing between calls. SetMinMax
''' reports the four axis extremes of the circle to the viewport before SetBounds computes the
''' square box.
''' </summary>
<Serializable()> _
Public NotInheritable Class vp_Circle
    Inherits vp_AreaBasis

    Private mMPoint As vp_Point = New vp_Point(0, 0)
    Private mRadiusPoint As vp_Point = New vp_Point(1, 0)
    Private _Radius As Double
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

    Public Overloads Sub SetValue(ByVal X As Double, ByVal Y As Double, ByVal r As Double)
        Me.mMPoint.X = X
        Me.mMPoint.Y = Y
        Me._Radius = r

        Me.SetMinMax()

    End Sub

    Public Overrides Sub Draw(ByRef objG As System.Drawing.Graphics)
        Dim objPen As New Pen(Color.FromArgb(Me.Transparent, Me.LineColor), Me.CurrentLineWith)
        Dim GraphicsBrush As New SolidBrush(Color.FromArgb(Me.Transparent, Me.GetFillColor))

        'Linientyp
        objPen.DashStyle = Me.LineStyle
        ' The screen radius is the vertical screen distance from the center to the point one
        ' radius above it, so the drawn size follows the viewport. E.g. a center drawn at (50,60)
        ' with the radius point at (50,35) gives the box (25, 35, 50, 50).
        Me.mRadiusPoint.X = Me.mMPoint.X
        Me.mRadiusPoint.Y = Me.mMPoint.Y + Me._Radius

        Me.Viewport.TransformPoint(Me.mMPoint)
        Me.Viewport.TransformPoint(Me.mRadiusPoint)

        Dim a As RectangleF = New RectangleF(Me.mMPoint.XDraw - (Me.mMPoint.YDraw - Me.mRadiusPoint.YDraw), Me.mMPoint.YDraw - (Me.mMPoint.YDraw - Me.mRadiusPoint.YDraw), 2 * (Me.mMPoint.YDraw - Me.mRadiusPoint.YDraw), 2 * (Me.mMPoint.YDraw - Me.mRadiusPoint.YDraw))

        ' The fill comes first so that the outline is painted over its edge.
        objG.FillEllipse(GraphicsBrush, a)
        objG.DrawEllipse(objPen, a)

        objPen.Dispose()
        GraphicsBrush.Dispose()

    End Sub
    Public Overrides Sub DXF()
        Me.mRadiusPoint.X = Me.mMPoint.X
        Me.mRadiusPoint.Y = Me.mMPoint.Y + Me._Radius

        ' The radius written is the absolute Y distance, which equals Abs(_Radius), so a negative
        ' radius is exported as positive.
        clsDXF.Obj.DXF_Circle(Me.Viewport.DXFLayer, Me.DXFColor, Me.mMPoint.X, Me.mMPoint.Y, System.Math.Abs(Me.mRadiusPoint.Y - Me.mMPoint.Y))

    End Sub
    ''' <summary>
    ''' Only the center moves; the radius, and with it the size, stays.
    ''' </summary>
    Public Overrides Sub Move(ByVal dx As Double, ByVal dy As Double)
        Me.mMPoint.X += dx
        Me.mMPoint.Y += dy

        Me.SetMinMax()

    End Sub
    ''' <summary>
    ''' Rotating about DrivePoint only relocates the center, because a circle looks the same at any
    ''' rotation; Mirror works the same way.
    ''' </summary>
    Public Overrides Sub Drive(ByVal DrivePoint As vp_Point, ByVal Angle As Double)

        Geo.DrivePoint_DEG(Me.mMPoint, DrivePoint, Angle)
        Me.SetMinMax()

    End Sub
    Public Overrides Sub Mirror(ByVal BasisPoint As vp_Point, ByVal Angle As Double)

        Geo.Mirror(Me.mMPoint, BasisPoint, Angle)
        Me.SetMinMax()

    End Sub
    Public Overrides Sub Reset()
        If Me.Visible Then
            Me.SetMinMax()
        End If
    End Sub
    Protected Overrides Sub SetBounds()

        ' E.g. center (5, 5) with radius 2 gives X = 3, Y = 3 and width = height = 4.
        Me._Bounds.X = Me.mMPoint.X - Me._Radius
        Me._Bounds.Y = Me.mMPoint.Y - Me._Radius

        Me._Bounds.Height = 2 * Me._Radius
        Me._Bounds.Width = Me._Bounds.Height

    End Sub

    ''' <summary>
    ''' Reports the bottom, right, left and top points of the circle in that order, reusing
    ''' mRadiusPoint for each one.
    ''' </summary>
    Protected Overrides Sub SetMinMax()
        Me.mRadiusPoint.X = Me.mMPoint.X
        Me.mRadiusPoint.Y = Me.mMPoint.Y - Me._Radius
        Me.Viewport.MinMaxXY(Me.mRadiusPoint)
        Me.mRadiusPoint.X = Me.mMPoint.X + Me._Radius
        Me.mRadiusPoint.Y = Me.mMPoint.Y
        Me.Viewport.MinMaxXY(Me.mRadiusPoint)
        Me.mRadiusPoint.X = Me.mMPoint.X - Me._Radius
        Me.mRadiusPoint.Y = Me.mMPoint.Y
        Me.Viewport.MinMaxXY(Me.mRadiusPoint)
        Me.mRadiusPoint.X = Me.mMPoint.X
        Me.mRadiusPoint.Y = Me.mMPoint.Y + Me._Radius
        Me.Viewport.MinMaxXY(Me.mRadiusPoint)
        Me.SetBounds()

    End Sub

End Class
