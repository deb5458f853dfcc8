Option Explicit On
#If CONFIG = "Debug" Then
Option Strict On
#Else
Option Strict Off
#End If

Namespace Windows

    ''' <summary>
    ''' Etched separator: a line in Color1 over a line in Color2.
    ''' </summary>
    Public Class Line3D
        Inherits System.Windows.Forms.Control

        ''' <summary>
        ''' The upper line. Color2 is drawn one pixel below it, so gray over white reads as an
        ''' engraved groove.
        ''' </summary>
        Private _Color1 As Color = Color.Gray
        Private _Color2 As Color = Color.White

        Public Sub New()
            ' Repaints on resize so the lines follow the new width and the new vertical centre.
            SetStyle(ControlStyles.ResizeRedraw, True)
        End Sub

        Public Property Color1() As Color
            Get
                Return _Color1
            End Get
            Set(ByVal value As Color)
                _Color1 = value
                Invalidate()
            End Set
        End Property

        Public Property Color2() As Color
            Get
                Return _Color2
            End Get
            Set(ByVal value As Color)
                _Color2 = value
                Invalidate()
            End Set
        End Property

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            ' Places the pair around the middle. Height 10 gives y = 4, with lines on rows 4 and
            ' 5. With Height 1, y is -1 and only the second line shows.
            Dim y As Integer = Height \ 2 - 1
            Using p1 As New Pen(_Color1), p2 As New Pen(_Color2)
                ' Width - 1 is the last pixel column, so the line spans the full control.
                e.Graphics.DrawLine(p1, 0, y, Width - 1, y)
                e.Graphics.DrawLine(p2, 0, y + 1, Width - 1, y + 1)
            End Using
            MyBase.OnPaint(e)
        End Sub
    End Class

End Namespace
