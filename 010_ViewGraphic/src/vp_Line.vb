' Represents a straight segment between two world points, with drawing, DXF export, the shared
' transforms and a mouse hit test. SetValue, Move, Drive and Mirror each end in SetMinMax, which
' reports both end points to the viewport and refreshes the bounding box. IsMouseOver works in
' screen units, on the XDraw/YDraw values left by the TransformPoint calls in Draw, so hit testing
' follows the last drawn position.
Imports System.Drawing.Drawing2D

<Serializable()> _
Public NotInheritable Class vp_Line
    Inherits vp_LineBase

    Private mStartPoint As vp_Point = New vp_Point(0, 0)
    Private mEndPoint As vp_Point = New vp_Point(0, 0)
    ''' <summary>
    ''' Hit tolerance in screen units: the pointer counts as over the line when it is closer than
    ''' this.
    ''' </summary>
    Private maxAbstLine As Double = 3

    Public ReadOnly Property StartPoint() As vp_Point
        Get
            Return mStartPoint
        End Get
    End Property
    Public ReadOnly Property EndPoint() As vp_Point
        Get
            Return mEndPoint
        End Get
    End Property
    Sub New()
        MyBase.New()
    End Sub

    Sub New(ByRef _Viewport As vp_Viewport)
        MyClass.New()
        Me.Viewport = _Viewport
    End Sub

    Public Sub SetValue(ByVal AX As Double, ByVal AY As Double, ByVal EX As Double, ByVal EY As Double)
        Me.mStartPoint.X = AX
        Me.mStartPoint.Y = AY
        Me.mEndPoint.X = EX
        Me.mEndPoint.Y = EY
        Me.SetMinMax()
    End Sub

    Public Overrides Sub Draw(ByRef objG As System.Drawing.Graphics)
        Dim objPen As New Pen(Color.FromArgb(Me.Transparent, Me.LineColor), Me.CurrentLineWith)

        'Linientyp
        objPen.DashStyle = Me.LineStyle

        Me.Viewport.TransformPoint(Me.mStartPoint)
        Me.Viewport.TransformPoint(Me.mEndPoint)

        objG.DrawLine(objPen, Me.mStartPoint.XDraw, Me.mStartPoint.YDraw, Me.mEndPoint.XDraw, Me.mEndPoint.YDraw)

        objPen.Dispose()
    End Sub

    Public Overrides Sub DXF()
        clsDXF.Obj.DXF_Line(Me.Viewport.DXFLayer, Me.DXFColor, Me.mStartPoint.X, Me.mStartPoint.Y, Me.mEndPoint.X, Me.mEndPoint.Y)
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

    ''' <summary>
    ''' Drops a perpendicular from the pointer onto the segment. With a as the segment length, b as
    ''' the distance to the start and c as the distance to the end, the law of cosines gives the
    ''' foot's distance from the start as p = (b² - c² + a²) / (2a).
    ''' </summary>
    Public Overrides Function IsMouseOver(ByRef e As System.Windows.Forms.MouseEventArgs) As Boolean
        'Lotfußpunkt
        Dim a, b, c, p As Double

        a = Geo.Distance(Me.mStartPoint.XDraw, Me.mStartPoint.YDraw, Me.mEndPoint.XDraw, Me.mEndPoint.YDraw)
        b = Geo.Distance(Me.mStartPoint.XDraw, Me.mStartPoint.YDraw, e.X, e.Y)
        c = Geo.Distance(Me.mEndPoint.XDraw, Me.mEndPoint.YDraw, e.X, e.Y)

        ' A zero-length segment would divide by zero in the next step, so it never reports a hit.
        If a = 0 Then
            'Strecke ist ungültig
            Return False
        End If
        p = (b ^ 2 - c ^ 2 + a ^ 2) / (2 * a)

        ' Lotfußpunkt kann bei dem Wert Lage des Lotfußpunktes
        ' berechnet werden. Es gelten folgende Werte:
        ' p < 0 -> Lotfußpunkt liegt links von X
        ' 0 <= p <= a -> Lotfußpunkt liegt im Bereich der Strecke
        ' a < p -> Lotfußpunkt liegt rechts von der Strecke
        If p < 0 Or p > a Then
            Return False
        End If

        ' Da der Lotfußpunkt im Bereich der Strecke liegt, kann der
        ' orthogonale Abstand mittels Satz des Pythagoras berechnet
        ' werden. Als Ergebnis erhält man die kürzeste Entfernung.
        If (System.Math.Sqrt(System.Math.Max(0.0, b ^ 2 - p ^ 2))) < maxAbstLine Then
            Return True
        Else
            Return False
        End If

    End Function

End Class
