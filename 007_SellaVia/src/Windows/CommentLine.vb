Option Explicit On
#If CONFIG = "Debug" Then
Option Strict On
#Else
Option Strict Off
#End If

Namespace Windows

    ''' <summary>
    ''' Caption line: the text on a gradient running from Color1 to Color2.
    ''' </summary>
    Public Class CommentLine
        Inherits System.Windows.Forms.Control

        ''' <summary>
        ''' Left edge colour of the gradient. Color2 is the right edge, because OnPaint uses
        ''' LinearGradientMode.Horizontal across the whole client area.
        ''' </summary>
        Private _Color1 As Color = Color.White
        Private _Color2 As Color = Color.Blue

        Public Sub New()
            ' ResizeRedraw repaints the whole control when its size changes, which the gradient
            ' needs because the colour of every column depends on the width. The double-buffer
            ' pair keeps the fill and the text from flickering as two separate draws.
            SetStyle(ControlStyles.ResizeRedraw Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.AllPaintingInWmPaint, True)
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

        ''' <summary>
        ''' A plain Control does not repaint when Text changes, so without the Invalidate below the
        ''' caption would keep its old text until the next repaint.
        ''' </summary>
        Protected Overrides Sub OnTextChanged(ByVal e As EventArgs)
            MyBase.OnTextChanged(e)
            Invalidate()
        End Sub

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            ' A LinearGradientBrush cannot be built from a rectangle of zero width or height,
            ' which a control collapsed to nothing would give.
            If Width < 1 OrElse Height < 1 Then Exit Sub
            Using b As New Drawing2D.LinearGradientBrush(ClientRectangle, _Color1, _Color2, Drawing2D.LinearGradientMode.Horizontal)
                e.Graphics.FillRectangle(b, ClientRectangle)
            End Using
            TextRenderer.DrawText(e.Graphics, Text, Font, ClientRectangle, ForeColor, TextFormatFlags.Left Or TextFormatFlags.VerticalCenter)
            ' The base call comes last, so handlers of the Paint event draw on top of the gradient
            ' and the text.
            MyBase.OnPaint(e)
        End Sub
    End Class

End Namespace
