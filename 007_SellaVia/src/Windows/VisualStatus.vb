Option Explicit On
#If CONFIG = "Debug" Then
Option Strict On
#Else
Option Strict Off
#End If

Namespace Windows

    ''' <summary>
    ''' Status light of one check: a green dot for Ok, a red dot for NOK.
    ''' </summary>
    Public Class VisualStatus
        Inherits System.Windows.Forms.Control

        Public Enum eVisualStatus
            Ok
            NOK
        End Enum

        Private _Status As eVisualStatus = eVisualStatus.Ok

        Public Sub New()
            ' SupportsTransparentBackColor allows a Transparent BackColor, so the parent shows
            ' around the round dot. ResizeRedraw redraws the dot at the new size.
            SetStyle(ControlStyles.SupportsTransparentBackColor Or ControlStyles.ResizeRedraw, True)
        End Sub

        Public Property Status() As eVisualStatus
            Get
                Return _Status
            End Get
            Set(ByVal value As eVisualStatus)
                _Status = value
                Invalidate()
            End Set
        End Property

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            ' The base call comes first, so Paint handlers draw under the dot.
            MyBase.OnPaint(e)
            ' One pixel of inset on each side leaves room for the 1-pixel outline. A 16 x 16
            ' control gets a 13 x 13 ellipse at (1,1), whose outline ends on pixel 14.
            Dim r As New Rectangle(1, 1, Width - 3, Height - 3)
            e.Graphics.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
            ' Any status other than Ok is drawn red.
            Using b As New SolidBrush(If(_Status = eVisualStatus.Ok, Color.LimeGreen, Color.Red))
                e.Graphics.FillEllipse(b, r)
            End Using
            e.Graphics.DrawEllipse(Pens.DimGray, r)
        End Sub
    End Class

End Namespace
