Option Explicit On
#If CONFIG = "Debug" Then
Option Strict On
#Else
Option Strict Off
#End If

Namespace Windows

    ''' <summary>
    ''' Title label of a panel with a close button [x] at its right end. A click on the button
    ''' raises CloseClicked. Active draws the title in the active caption colours.
    ''' </summary>
    Public Class CloseLabel
        Inherits System.Windows.Forms.Label

        Private _Active As Boolean
        ''' <summary>
        ''' The default button is 12×12 pixels with a 6×6 cross centred in it.
        ''' </summary>
        Private _CloseButtonSize As New Size(12, 12)
        Private _CloseButtonCrossSize As New Size(6, 6)

        Public Event CloseClicked(ByVal sender As Object, ByVal e As EventArgs)

        Public Sub New()
        End Sub

        Public Sub New(ByVal container As System.ComponentModel.IContainer)
            Me.New()
            container.Add(Me)
        End Sub

        Public Property Active() As Boolean
            Get
                Return _Active
            End Get
            Set(ByVal value As Boolean)
                _Active = value
                ' Each setter invalidates the control, so the next paint shows the new state.
                Invalidate()
            End Set
        End Property

        Public Property CloseButtonSize() As Size
            Get
                Return _CloseButtonSize
            End Get
            Set(ByVal value As Size)
                _CloseButtonSize = value
                Invalidate()
            End Set
        End Property

        Public Property CloseButtonCrossSize() As Size
            Get
                Return _CloseButtonCrossSize
            End Get
            Set(ByVal value As Size)
                _CloseButtonCrossSize = value
                Invalidate()
            End Set
        End Property

        Private ReadOnly Property CloseButtonBounds() As Rectangle
            Get
                ' The button is right-aligned with a 4-pixel margin and centred vertically using
                ' integer division. With Width 200 and Height 20, it sits at (184, 4).
                Return New Rectangle(Width - _CloseButtonSize.Width - 4, (Height - _CloseButtonSize.Height) \ 2, _CloseButtonSize.Width, _CloseButtonSize.Height)
            End Get
        End Property

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            ' In the active state the text is always drawn left-aligned and vertically centred,
            ' whatever the Label's own alignment. Otherwise the base Label paints normally.
            If _Active Then
                e.Graphics.Clear(SystemColors.ActiveCaption)
                TextRenderer.DrawText(e.Graphics, Text, Font, ClientRectangle, SystemColors.ActiveCaptionText, TextFormatFlags.Left Or TextFormatFlags.VerticalCenter)
            Else
                MyBase.OnPaint(e)
            End If
            ' The button is drawn in both states, on top of the text.
            Dim b As Rectangle = CloseButtonBounds
            e.Graphics.DrawRectangle(SystemPens.ControlDark, b)
            ' With the default sizes, the cross starts (12 - 6) \ 2 = 3 pixels inside the button.
            Dim cx As Integer = b.Left + (b.Width - _CloseButtonCrossSize.Width) \ 2
            Dim cy As Integer = b.Top + (b.Height - _CloseButtonCrossSize.Height) \ 2
            Using p As New Pen(ForeColor)
                e.Graphics.DrawLine(p, cx, cy, cx + _CloseButtonCrossSize.Width, cy + _CloseButtonCrossSize.Height)
                e.Graphics.DrawLine(p, cx, cy + _CloseButtonCrossSize.Height, cx + _CloseButtonCrossSize.Width, cy)
            End Using
        End Sub

        Protected Overrides Sub OnMouseClick(ByVal e As MouseEventArgs)
            ' The base call keeps the normal MouseClick event for every click. CloseClicked is
            ' raised in addition, only for clicks inside the button.
            MyBase.OnMouseClick(e)
            If CloseButtonBounds.Contains(e.Location) Then RaiseEvent CloseClicked(Me, EventArgs.Empty)
        End Sub
    End Class

End Namespace
