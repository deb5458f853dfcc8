Namespace Global.Zoom

    ''' <summary>
    ''' Transformation matrix in homogeneous coordinates (x, y, z, 1). Each call multiplies its
    ''' step on the right, so SetPoint applies the last call first: Move(B), RotZ(a), Mirror,
    ''' RotZ(-a), Move(-B) mirrors about the axis through B at angle a. Angles are in degrees.
    ''' </summary>
    Public Class Transformation
        Private m(3, 3) As Double

        Public Sub New()
            For i As Integer = 0 To 3
                m(i, i) = 1
            Next
        End Sub

        Private Sub Multiply(ByVal s(,) As Double)
            Dim r(3, 3) As Double
            For i As Integer = 0 To 3
                For j As Integer = 0 To 3
                    For k As Integer = 0 To 3
                        r(i, j) += m(i, k) * s(k, j)
                    Next
                Next
            Next
            m = r
        End Sub

        Public Sub Move(ByVal dx As Double, ByVal dy As Double, Optional ByVal dz As Double = 0)
            Multiply(New Double(,) {{1, 0, 0, dx}, {0, 1, 0, dy}, {0, 0, 1, dz}, {0, 0, 0, 1}})
        End Sub

        Public Sub RotZ(ByVal angle As Double)
            Dim c As Double = Math.Cos(angle * Math.PI / 180)
            Dim s As Double = Math.Sin(angle * Math.PI / 180)
            Multiply(New Double(,) {{c, -s, 0, 0}, {s, c, 0, 0}, {0, 0, 1, 0}, {0, 0, 0, 1}})
        End Sub

        ''' <summary>
        ''' Scales each axis by its factor; -1 mirrors that axis.
        ''' </summary>
        Public Sub Mirror(ByVal x As Double, ByVal y As Double, ByVal z As Double)
            Multiply(New Double(,) {{x, 0, 0, 0}, {0, y, 0, 0}, {0, 0, z, 0}, {0, 0, 0, 1}})
        End Sub

        Public Sub SetPoint(ByVal P As PointF, ByRef Result As PointF)
            Result = New PointF(CSng(m(0, 0) * P.X + m(0, 1) * P.Y + m(0, 3)),
                                CSng(m(1, 0) * P.X + m(1, 1) * P.Y + m(1, 3)))
        End Sub
    End Class

End Namespace
