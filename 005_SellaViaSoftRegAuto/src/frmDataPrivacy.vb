''' <summary>
''' Shows the data-privacy statement in a centred dialog that its OK button closes. The user can
''' move the window by dragging the form or its header and bottom panels with the left mouse button.
''' </summary>
Public Class frmDataPrivacy
    ''' <summary>
    ''' Cursor offset from the form's top-left corner, captured at mouse-down.
    ''' </summary>
    Private _CurrentPosition As Point = New Point
    ''' <summary>
    ''' Button held since the last mouse-down; None means no drag is in progress.
    ''' </summary>
    Private _MouseButton As MouseButtons = MouseButtons.None

    Dim _dr As DialogResult

    Private Sub btnOk_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        Close()
    End Sub

    Protected Overrides Sub OnLoad(e As EventArgs)
        MyBase.OnLoad(e)

        ' Centres the form on the primary screen with integer division: a 600-pixel-wide form on a
        ' 1920-pixel screen gets Left = 660.
        Me.Location = New Point((Screen.PrimaryScreen.Bounds.Width - Me.Width) \ 2, (Screen.PrimaryScreen.Bounds.Height - Me.Height) \ 2)
        Me.lblDataPrivacyContent.Text = String.Format(My.Resources.DataPrivacyStatement, Environment.NewLine)

        ' A ShowDialog caller then receives OK when this button closes the form.
        Me.btnOK.DialogResult = DialogResult.OK
    End Sub

#Region "Draw borders"
    <DebuggerStepThrough()>
    Private Sub OnMouseDown(ByVal Sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseDown, PanelBottom.MouseDown, PanelBottom.MouseDown, PanelHeaderText.MouseDown, PanelHeader.MouseDown
        Me._MouseButton = e.Button
        Me.Update()
        ' Example: cursor at (500,300) with the form at (400,200) stores (100,100); moving the
        ' cursor to (550,320) then places the form at (450,220).
        With Me._CurrentPosition
            .X = Cursor.Position.X - Me.Left
            .Y = Cursor.Position.Y - Me.Top
        End With
    End Sub

    <DebuggerStepThrough()>
    Private Sub OnMouseMove(ByVal Sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseMove, PanelBottom.MouseMove, PanelBottom.MouseMove, PanelHeaderText.MouseMove, PanelHeader.MouseMove
        Select Case Me._MouseButton
            ' Only a left-button drag moves the form; other buttons match no case and do nothing.
            Case MouseButtons.Left
                Me.Top = Cursor.Position.Y - Me._CurrentPosition.Y
                Me.Left = Cursor.Position.X - Me._CurrentPosition.X
                Me.Update()
            Case MouseButtons.None
                Me.Update()
        End Select
    End Sub

    <DebuggerStepThrough()>
    Private Sub OnMouseUp(ByVal Sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseUp, PanelBottom.MouseUp, PanelBottom.MouseUp, PanelHeaderText.MouseUp, PanelHeader.MouseUp
        Me._MouseButton = MouseButtons.None
    End Sub
#End Region

    Private Sub PanelHeaderText_Paint(sender As Object, e As PaintEventArgs) Handles PanelHeaderText.Paint

    End Sub
End Class
