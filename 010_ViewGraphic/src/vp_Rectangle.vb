' Provides two rectangle shapes. vp_RectangleP is a four-vertex polygon whose corners are laid out
' by chaining SetPoint and SetPointDelta, so it inherits the polygon's drawing, export and
' transforms. vp_Rectangle keeps only two opposite corners, and it derives the other two when it
' exports. Its Drive and Mirror transform just those two stored corners.
Imports System.Drawing.Drawing2D

<Serializable()> _
Public NotInheritable Class vp_RectangleP
    Inherits vp_Polygon

    Sub New()
        MyBase.New()
    End Sub

    Sub New(ByRef _Viewport As vp_Viewport)
        MyClass.New()
        Me.Viewport = _Viewport
    End Sub

    ''' <summary>
    ''' Turns corner coordinates into width and height: AX = 1, AY = 2, EX = 4 and EY = 6 give cx =
    ''' 3 and cy = 4.
    ''' </summary>
    Public Overloads Sub SetValue(ByVal AX As Double, ByVal AY As Double, ByVal EX As Double, ByVal EY As Double)
        Me.SetValueC(AX, AY, EX - AX, EY - AY)
    End Sub
    ''' <summary>
    ''' Creates the four vertices on first use and reuses them afterwards. Each step starts from the
    ''' vertex before it, which gives (1,2), (4,2), (4,6) and (1,6) for the example above.
    ''' SetPointDelta relies on the base that SetPoint has just set.
    ''' </summary>
    Public Overloads Sub SetValueC(ByVal AX As Double, ByVal AY As Double, ByVal cx As Double, ByVal cy As Double)

        If Me.Count = 0 Then
            CreatePoints(4)
        End If

        Me.SetPoint(0, AX, AY)
        Me.SetPointDelta(1, cx, 0)
        Me.SetPointDelta(2, 0, cy)
        Me.SetPointDelta(3, -cx, 0)

    End Sub

End Class

<Serializable()> _
Public NotInheritable Class vp_Rectangle
    Inherits vp_AreaBasis

    Private mStartPoint As vp_Point = New vp_Point(0, 0)
    Private mEndPoint As vp_Point = New vp_Point(0, 0)

    Sub New()
        MyBase.New()
    End Sub

    Sub New(ByRef _Viewport As vp_Viewport)
        MyClass.New()
        Me.Viewport = _Viewport
    End Sub

    Public Overloads Sub SetValue(ByVal AX As Double, ByVal AY As Double, ByVal EX As Double, ByVal EY As Double)
        Me.SetValueC(AX, AY, EX - AX, EY - AY)
    End Sub

    ''' <summary>
    ''' The start corner gets Y = AY + cy and the end corner Y = AY, so AX = 1, AY = 2, cx = 3 and
    ''' cy = 4 give start (1,6) and end (4,2). Draw uses the start's screen point as the rectangle's
    ''' origin.
    ''' </summary>
    Public Overloads Sub SetValueC(ByVal AX As Double, ByVal AY As Double, ByVal cx As Double, ByVal cy As Double)

        Me.mStartPoint.X = AX
        Me.mStartPoint.Y = AY + cy
        Me.mEndPoint.X = AX + cx
        Me.mEndPoint.Y = AY

        Me.SetMinMax()

    End Sub

    Public Overrides Sub Draw(ByRef objG As System.Drawing.Graphics)
        Dim objPen As New Pen(Color.FromArgb(Me.Transparent, Me.LineColor), Me.CurrentLineWith)
        Dim GraphicsBrush As New SolidBrush(Color.FromArgb(Me.Transparent, Me.GetFillColor))

        'Linientyp
        objPen.DashStyle = Me.LineStyle
        Me.Viewport.TransformPoint(Me.mStartPoint)
        Me.Viewport.TransformPoint(Me.mEndPoint)

        Dim r As RectangleF

        ' Width and height are signed screen differences between the two stored corners.
        r.Width = Me.mEndPoint.XDraw - Me.mStartPoint.XDraw
        r.Height = Me.mEndPoint.YDraw - Me.mStartPoint.YDraw
        r.X = Me.mStartPoint.XDraw
        r.Y = Me.mStartPoint.YDraw

        objG.FillRectangle(GraphicsBrush, r)
        objG.DrawRectangle(objPen, r.X, r.Y, r.Width, r.Height)

        objPen.Dispose()
        GraphicsBrush.Dispose()
    End Sub

    Public Overrides Sub DXF()

        clsDXF.Obj.DXF_Polyline_Start(Me.Viewport.DXFLayer, Me.DXFColor)

        ' The corners go around the rectangle in order: start, then (end X, start Y), then end,
        ' then (start X, end Y).
        clsDXF.Obj.DXF_Polyline_InsertPunkt(Me.Viewport.DXFLayer, Me.DXFColor, Me.mStartPoint.X, Me.mStartPoint.Y)
        clsDXF.Obj.DXF_Polyline_InsertPunkt(Me.Viewport.DXFLayer, Me.DXFColor, Me.mEndPoint.X, Me.mStartPoint.Y)
        clsDXF.Obj.DXF_Polyline_InsertPunkt(Me.Viewport.DXFLayer, Me.DXFColor, Me.mEndPoint.X, Me.mEndPoint.Y)
        clsDXF.Obj.DXF_Polyline_InsertPunkt(Me.Viewport.DXFLayer, Me.DXFColor, Me.mStartPoint.X, Me.mEndPoint.Y)

        clsDXF.Obj.DXF_Polyline_Ende(Me.Viewport.DXFLayer)
    End Sub
    Public Overrides Sub Move(ByVal dx As Double, ByVal dy As Double)
        Me.mStartPoint.X += dx
        Me.mStartPoint.Y += dy
        Me.mEndPoint.X += dx
        Me.mEndPoint.Y += dy
        Me.SetMinMax()
    End Sub

    Public Overrides Sub Drive(ByVal DrivePoint As vp_Point, ByVal Angle As Double)
        Geo.DrivePoint_DEG(Me.mStartPoint, DrivePoint, Angle)
        Geo.DrivePoint_DEG(Me.mEndPoint, DrivePoint, Angle)
        Me.SetMinMax()
    End Sub
    Public Overrides Sub Mirror(ByVal BasisPoint As vp_Point, ByVal Angle As Double)
        Geo.Mirror(Me.mStartPoint, BasisPoint, Angle)
        Geo.Mirror(Me.mEndPoint, BasisPoint, Angle)
        Me.SetMinMax()
    End Sub

    Public Overrides Sub Reset()
        If Me.Visible Then
            Me.SetMinMax()
        End If
    End Sub
    Protected Overrides Sub SetBounds()

        Me._Bounds.X = System.Math.Min(Me.mStartPoint.X, Me.mEndPoint.X)
        Me._Bounds.Y = System.Math.Min(Me.mStartPoint.Y, Me.mEndPoint.Y)
        ' The larger coordinate is converted to Single before the box origin is subtracted.
        Me._Bounds.Width = CSng(System.Math.Max(Me.mStartPoint.X, Me.mEndPoint.X)) - Me._Bounds.X
        Me._Bounds.Height = CSng(Math.Max(Me.mStartPoint.Y, Me.mEndPoint.Y)) - Me._Bounds.Y

    End Sub

    Protected Overrides Sub SetMinMax()
        Me.Viewport.MinMaxXY(Me.mStartPoint)
        Me.Viewport.MinMaxXY(Me.mEndPoint)
        Me.SetBounds()
    End Sub


End Class
