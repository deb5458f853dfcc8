''' <summary>
''' Collects shared geometry helpers for points given as vp_Point objects or as loose Double
''' coordinates: distance, angle, rotation and mirroring about a base point, line intersection,
''' interpolation and grey conversion of colours. The vp_Point overloads change the passed object in
''' place, so every holder of that reference sees the new position. MeasureConvert rounds lengths to
''' three decimals and scales them by a 3 by 3 factor table indexed by eLongMeasure values, or by
''' Free_Scale; its shared Obj carries these settings for all callers. vp_Point pairs Double world
''' coordinates with Single drawing coordinates and is serializable for copying shapes.
''' </summary>
Public Class Geo
    ' Beschreibung:
    '        Funktionssammlung von Geometriefunktionen


    'Hilfsroutine um die Distanz zwischen zwei Punkten zu ermitteln
    Public Shared Function Distance(ByVal P1 As vp_Point, ByVal P2 As vp_Point) As Double
        ' Plain Euclidean distance; the Double overload below uses the same formula, e.g. (0,0) to
        ' (3,4) gives 5.
        Return System.Math.Sqrt(Math.Pow((P2.X - P1.X), 2) + Math.Pow((P2.Y - P1.Y), 2))
    End Function

    Public Shared Function Distance(ByVal X1 As Double, ByVal Y1 As Double, _
                                    ByVal X2 As Double, ByVal Y2 As Double) As Double
        Return System.Math.Sqrt(Math.Pow((X2 - X1), 2) + Math.Pow((Y2 - Y1), 2))
    End Function


    'Berechnung des Winkels zwischen P0-P1 und P0-P2
    Public Function AngleBetweenThreePoints_DEG(ByVal P0 As vp_Point, ByVal P1 As vp_Point, ByVal P2 As vp_Point) As Double
        ' Both legs become vectors starting at P0, so the result is the unsigned angle at P0 from
        ' 0 to 180 degrees; e.g. P0 (0,0), P1 (1,0), P2 (0,1) gives a dot product of 0 and Acos(0)
        ' = 90.
        Dim V1 As New vp_Point(P1.X - P0.X, P1.Y - P0.Y)
        Dim V2 As New vp_Point(P2.X - P0.X, P2.Y - P0.Y)
        Dim Dux As Double = System.Math.Sqrt(Math.Pow(V1.X, 2) + Math.Pow(V1.Y, 2)) * System.Math.Sqrt(Math.Pow(V2.X, 2) + Math.Pow(V2.Y, 2))
        ' Dux is the product of both leg lengths; if either point coincides with P0 it is 0 and
        ' the function returns 0 instead of dividing by zero.
        If Dux = 0 Then
            Return 0
        Else
            ' Rounding can push the cosine slightly past 1 or -1, where Acos returns NaN, so it is
            ' clamped before the radian result is turned into degrees.
            Return Math.Acos(Math.Max(-1.0, Math.Min(1.0, (V1.X * V2.X + V1.Y * V2.Y) / Dux))) / Math.PI * 180
        End If
    End Function


    Public Shared Sub Move(ByRef P As vp_Point, ByVal dx As Double, ByVal dy As Double)
        P.X += dx
        P.Y += dy
    End Sub

    'Bezugspunkt Antriebspunkt drehen
    Public Shared Sub DrivePoint_RAD(ByRef P As PointF, ByVal P_Basis As PointF, ByVal Angle As Double)
        ' The old X is kept because P.X is overwritten before the Y formula needs it; both lines
        ' rotate P about P_Basis by Angle radians. PointF is a structure, so only ByRef makes the
        ' change reach the caller.
        Dim XH As Double = P.X
        P.X = CSng(P_Basis.X + (P.X - P_Basis.X) * Math.Cos(Angle) - (P.Y - P_Basis.Y) * Math.Sin(Angle))
        P.Y = CSng(P_Basis.Y + (XH - P_Basis.X) * Math.Sin(Angle) + (P.Y - P_Basis.Y) * Math.Cos(Angle))
    End Sub

    ''' <summary>
    ''' Same rotation for a vp_Point; ByVal still passes the object reference, so the caller's point
    ''' changes, e.g. (1,0) about (0,0) by Pi/2 becomes about (0,1).
    ''' </summary>
    Public Shared Sub DrivePoint_RAD(ByVal P As vp_Point, ByVal P_Basis As vp_Point, ByVal Angle As Double)
        Dim XH As Double = P.X
        P.X = P_Basis.X + (P.X - P_Basis.X) * Math.Cos(Angle) - (P.Y - P_Basis.Y) * Math.Sin(Angle)
        P.Y = P_Basis.Y + (XH - P_Basis.X) * Math.Sin(Angle) + (P.Y - P_Basis.Y) * Math.Cos(Angle)
    End Sub

    Public Shared Sub DrivePoint_DEG(ByRef P As PointF, ByVal P_Basis As PointF, ByVal Angle As Double)
        DrivePoint_RAD(P, P_Basis, Angle * Math.PI / 180)
    End Sub

    'Antrieb rotieren, Winkel im Gradmaß
    Public Shared Sub DrivePoint_DEG(ByVal P As vp_Point, ByVal P_Basis As vp_Point, ByVal Angle As Double)
        DrivePoint_RAD(P, P_Basis, Angle * Math.PI / 180)
    End Sub


    'Hilfsroutine um eine Punkt an einer Achse (durch Punkt P_Basis drehbar) zu spiegeln
    Public Shared Sub Mirror(ByRef P As vp_Point, ByVal P_Basis As vp_Point, ByVal Angle As Double)
        ' Angle is the axis direction in degrees and the axis runs through P_Basis. Horizontal and
        ' vertical axes are solved directly within 0.001 degrees and return early; all other
        ' angles fall through to the transformation below.
        Select Case Angle
            Case -0.001 To 0.001  'Spiegelachse ist horizontal
                Dim DX As Double = P.Y - P_Basis.Y
                ' New Y = 2 * P_Basis.Y - P.Y, e.g. P.Y 5 with base Y 2 gives -1.
                DX = -DX + P_Basis.Y
                P.Y = DX
                Return
            Case 89.999 To 90.001 'Spiegelachse ist vertikal
                ' Reflects X across the vertical line through P_Basis in the same way.
                Dim DY As Double = P.X - P_Basis.X
                DY = -DY + P_Basis.X
                P.X = DY
                Return
            Case Else
        End Select

        ' Other angles use a Zoom.Transformation built in this call order: move by the base point,
        ' RotZ by Angle, Mirror with factors (1, -1, 1), RotZ by -Angle, move back; each
        ' positioning step is paired with its negated counterpart.
        Dim T As New Zoom.Transformation
        T.Move(P_Basis.X, P_Basis.Y)
        T.RotZ(Angle)
        T.Mirror(1, -1, 1)
        T.RotZ(-Angle)
        T.Move(-P_Basis.X, -P_Basis.Y)
        Dim PA As PointF
        ' The point passes through Single here, so this path keeps less precision than the two
        ' shortcuts; the result arrives in PA.
        T.SetPoint(New PointF(CSng(P.X), CSng(P.Y)), PA)
        P.X = PA.X
        P.Y = PA.Y
    End Sub


    ''' <summary>
    ''' All overloads end in the last CutLines; without flags both lines count as infinite, so any
    ''' non-parallel pair yields a point.
    ''' </summary>
    Public Shared Function CutLines(ByVal PA1 As vp_Point, ByVal PE1 As vp_Point, _
                        ByVal PA2 As vp_Point, ByVal PE2 As vp_Point) As vp_Point
        Return CutLines(PA1.X, PA1.Y, PE1.X, PE1.Y, _
                        PA2.X, PA2.Y, PE2.X, PE2.Y, False, False)

    End Function

    Public Shared Function CutLines(ByVal PA1 As vp_Point, ByVal PE1 As vp_Point, _
                       ByVal PA2 As vp_Point, ByVal PE2 As vp_Point, _
                       ByVal CutPointOnLine1 As Boolean, ByVal CutPointOnLine2 As Boolean) As vp_Point
        Return CutLines(PA1.X, PA1.Y, PE1.X, PE1.Y, _
                        PA2.X, PA2.Y, PE2.X, PE2.Y, CutPointOnLine1, CutPointOnLine2)
    End Function

    Public Shared Function CutLines(ByVal X11 As Double, ByVal Y11 As Double, ByVal X12 As Double, ByVal Y12 As Double, _
                    ByVal X21 As Double, ByVal Y21 As Double, ByVal X22 As Double, ByVal Y22 As Double) As vp_Point

        Return CutLines(X11, Y11, X12, Y12, _
                        X21, Y21, X22, Y22, False, False)
    End Function

    Public Shared Function CutLines(ByVal X11 As Double, ByVal Y11 As Double, ByVal X12 As Double, ByVal Y12 As Double, _
                                    ByVal X21 As Double, ByVal Y21 As Double, ByVal X22 As Double, ByVal Y22 As Double, _
                                    ByVal CutPointOnLine1 As Boolean, ByVal CutPointOnLine2 As Boolean) As vp_Point

        Dim CutPointX As Double
        Dim CutPointY As Double
        Dim u As Double
        Try
            Dim b As Double = X22 - X21
            Dim c As Double = Y22 - Y21

            ' The denominator is the cross product of both direction vectors; an absolute value up
            ' to 0.0001 counts as parallel, whatever the line lengths.
            If Math.Abs(b * (Y12 - Y11) - c * (X12 - X11)) > 0.0001 Then
                u = (c * (X11 - X21) - b * (Y11 - Y21)) / (b * (Y12 - Y11) - c * (X12 - X11))
                CutPointX = X11 + u * (X12 - X11)
                CutPointY = Y11 + u * (Y12 - Y11)

                If CutPointOnLine1 And (u < 0 Or u > 1) Then
                    Return Nothing
                End If

                If CutPointOnLine2 Then
                    Dim v As Double
                    If Math.Abs(X22 - X21) > 0.0001 Then
                        v = (CutPointX - X21) / (X22 - X21)
                    ElseIf Math.Abs(Y22 - Y21) > 0.0001 Then
                        v = (CutPointY - Y21) / (Y22 - Y21)
                    Else
                        Return Nothing
                    End If
                    If v < 0 Or v > 1 Then Return Nothing
                End If
            Else
                Return Nothing
            End If
        Catch
            Return Nothing
        End Try
        Return New vp_Point(CutPointX, CutPointY)
    End Function

    'Führt eine lineare Interpolation auf einer Geraden zwischen zwei Punkten durch
    Public Shared Function Interpolation(ByVal X1 As Double, ByVal Y1 As Double, ByVal X2 As Double, ByVal Y2 As Double, _
                                         ByVal X As Double) As Double
        ' Equal X values give 0 instead of dividing by zero.
        If X2 - X1 = 0 Then
            Return 0
        Else
            ' No clamping, so X outside X1..X2 extrapolates; e.g. (0,10)-(4,30) at X = 1 gives 20
            ' * 1 / 4 + 10 = 15.
            Return (Y2 - Y1) * (X - X1) / (X2 - X1) + Y1
        End If

    End Function

    Public Shared Function ConvertColorToBlackWhite(ByVal CurrentColor As Color) As Color
        'ergibt Schwarz Weß Ton. Es wird beachtet das Rot, Grün und Blau im Auge verschieden gewichtet wahrgenommen werden
        Dim Value As Integer = CInt(CurrentColor.R * 0.3 + CurrentColor.G * 0.59 + CurrentColor.B * 0.11)
        ' The weights add up to 1, keeping the grey value within 0..255; e.g. pure red 255 gives
        ' 76.5, which CInt rounds to 76. Alpha is always 255, so input transparency is dropped.
        Return Color.FromArgb(255, Value, Value, Value)
    End Function

    'Hilfsroutine um Werte zu tauschen
    Public Shared Sub SwapValues(ByRef Value1 As Double, ByRef Value2 As Double)
        Dim dummy As Double = Value1
        Value1 = Value2
        Value2 = dummy
    End Sub

End Class

Public Class MeasureConvert
    Public BasisMeasure_L As vp_Viewport.eLongMeasure 'Standart
    Public Measure_L As vp_Viewport.eLongMeasure 'vom Viewport (eventuell andere Maßeinheit)
    ''' <summary>
    ''' m_CLM(from, to) turns a value in unit from into unit to, with enum values used directly as
    ''' indices, so only values 0 to 2 address it; m_CLM(2, 0) = 1000 and m_CLM(0, 2) = 0.001 are
    ''' inverse.
    ''' </summary>
    Private m_CLM(2, 2) As Double
    Public Free_Scale As Double = 1 '1:100, dann 100, 1:200 dann geht 200 in den Wert

    ''' <summary>
    ''' Shared instance used e.g. by vp_Text.DXF; its unit fields and Free_Scale apply to every
    ''' caller.
    ''' </summary>
    Public Shared Obj As New MeasureConvert

    Public Sub New()
        m_CLM(0, 0) = 1
        m_CLM(0, 1) = 0.1
        m_CLM(0, 2) = 0.001
        m_CLM(1, 0) = 10
        m_CLM(1, 1) = 1
        m_CLM(1, 2) = 0.01
        m_CLM(2, 0) = 1000
        m_CLM(2, 1) = 100
        m_CLM(2, 2) = 1
    End Sub

    ''' <summary>
    ''' Converts from Measure_L into BasisMeasure_L; the value is rounded to three decimals first,
    ''' e.g. 12.34567 becomes 12.346, and only then scaled.
    ''' </summary>
    Public Function ConvL_M_T_BM(ByVal Wert As Double) As Double
        If BasisMeasure_L <> Measure_L Then
            Return Math.Round((Wert * 1000)) / 1000 * m_CLM(CInt(Measure_L), CInt(BasisMeasure_L))
        Else
            Return Math.Round((Wert * 1000)) / 1000
        End If
    End Function

    ''' <summary>
    ''' Reverse direction, from BasisMeasure_L into Measure_L, with the same rounding.
    ''' </summary>
    Public Function ConvL_BM_T_M(ByVal Wert As Double) As Double
        If BasisMeasure_L <> Measure_L Then
            Return Math.Round((Wert * 1000)) / 1000 * m_CLM(CInt(BasisMeasure_L), CInt(Measure_L))
        Else
            Return Math.Round((Wert * 1000)) / 1000
        End If
    End Function

    ''' <summary>
    ''' For an e_Scale target the source unit is ignored and the rounded value is multiplied by
    ''' Free_Scale, e.g. 2.5 with Free_Scale 100 gives 250; otherwise the table factor for the pair
    ''' applies.
    ''' </summary>
    Public Function ConvL(ByVal Wert As Double, ByVal FromMeasure_L As vp_Viewport.eLongMeasure, ByVal ToMeasure_L As vp_Viewport.eLongMeasure) As Double
        'Konvertiert einen langen Messwert aus dem Viewportmaß in das Maß des Viewporteinstellung oder in das Basismaß
        If ToMeasure_L <> vp_Viewport.eLongMeasure.e_Scale Then
            If FromMeasure_L <> ToMeasure_L Then
                Return Math.Round((Wert * 1000)) / 1000 * m_CLM(CInt(FromMeasure_L), CInt(ToMeasure_L))
            Else
                Return Math.Round((Wert * 1000)) / 1000
            End If
        Else
            Return Math.Round((Wert * 1000)) / 1000 * Free_Scale
        End If
    End Function

End Class

''' <summary>
''' Serializable because shapes holding points are copied by binary serialization in
''' vp_ViewBase.Clone.
''' </summary>
<Serializable()> Public Class vp_Point
    Private m_X As Double
    Private m_Y As Double

    Public Property X() As Double
        Get
            Return m_X
        End Get
        Set(ByVal value As Double)
            m_X = value
        End Set
    End Property

    Public Property Y() As Double
        Get
            Return m_Y
        End Get
        Set(ByVal value As Double)
            m_Y = value
        End Set
    End Property

    'Wert wird benötigt um die Geometrie der Formen zu berechnen
    Private m_XDraw As Single
    Private m_YDraw As Single

    ''' <summary>
    ''' vp_Text.Draw calls Viewport.TransformPoint on the point and then reads XDraw and YDraw,
    ''' apart from X and Y.
    ''' </summary>
    Public Property XDraw() As Single
        Get
            Return m_XDraw
        End Get
        Set(ByVal Value As Single)
            m_XDraw = Value
        End Set
    End Property

    Public Property YDraw() As Single
        Get
            Return m_YDraw
        End Get
        Set(ByVal Value As Single)
            m_YDraw = Value
        End Set
    End Property

    Public Sub New()
        m_X = 0
        m_Y = 0
    End Sub

    Public Sub New(ByVal X As Double, ByVal Y As Double)
        m_X = X
        m_Y = Y
    End Sub

    ''' <summary>
    ''' All four fields are value types, so the memberwise copy is independent of the original.
    ''' </summary>
    Public Function Clone() As vp_Point
        Return CType(Me.MemberwiseClone, vp_Point)
    End Function
End Class
