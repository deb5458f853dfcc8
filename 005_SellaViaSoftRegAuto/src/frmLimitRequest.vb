''' <summary>
''' A dialog that edits three settings held in a UserDataEx: the number of days between checks,
''' whether that number is user-defined rather than automatic, and whether to prompt before a check.
''' Load copies the object's values into the controls, OK writes them back and Cancel closes without
''' writing. The _isInitialized flag keeps the checkbox handler from reacting while Load fills the
''' controls. The limit box accepts only digit keys, and OK is disabled while a parsed value lies
''' outside 3 to 30. Mouse handlers on the form and lblTop let the user drag the window.
''' </summary>
Public Class frmLimitRequest

    Private _isInitialized As Boolean
    Private _UserDataEx As UserDataEx

    Sub New(UserDataEx_ As UserDataEx)

        MyBase.New()

        ' This call is required by the designer.
        InitializeComponent()

        _UserDataEx = UserDataEx_

        lblInfo.Text = My.Resources.Resources.Info_Maturity

        AllowNumeric(txtLimit, True)

        Me.BringToFront()

    End Sub

    Private Sub frmLimitRequest_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        ' Centers the form on the primary screen; for example, a 1920-pixel-wide screen and a
        ' 400-pixel form give Left = 760.
        Location = New Point((Screen.PrimaryScreen.Bounds.Width - Me.Width) \ 2, (Screen.PrimaryScreen.Bounds.Height - Me.Height) \ 2)

        AllowNumeric(txtLimit, True)

        If (_UserDataEx IsNot Nothing) Then
            chkAutoLimit.Checked = Not _UserDataEx.IsLimitUserDefined
            chkPrompt.Checked = _UserDataEx.PromtUserBeforeCheck
            txtLimit.Text = _UserDataEx.LimitDaysUserDefined.ToString()
            txtLimit.Enabled = _UserDataEx.IsLimitUserDefined
        End If

        ' Set last so the CheckedChanged fired by the assignments above is ignored.
        _isInitialized = True

    End Sub

    Private Sub btnCancel_Click(sender As System.Object, e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub btnOK_Click(sender As System.Object, e As System.EventArgs) Handles btnOK.Click

        If (_UserDataEx IsNot Nothing) Then
            Dim i As Int32
            ' Text that does not parse, such as an empty box, leaves the stored limit unchanged;
            ' the 3 to 30 range is enforced only by btnOK being disabled.
            If (Int32.TryParse(txtLimit.Text, i)) Then
                _UserDataEx.LimitDaysUserDefined = i.ToString()
            End If

            _UserDataEx.IsLimitUserDefined = Not chkAutoLimit.Checked

            _UserDataEx.PromtUserBeforeCheck = chkPrompt.Checked
        End If

        Close()

    End Sub

    Private _CurrentPosition As New Point
    Private _MouseButton As MouseButtons = MouseButtons.None

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub OnMouseDown(ByVal Sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseDown, lblTop.MouseDown
        _MouseButton = e.Button
        Update()
        ' Stores the cursor's offset from the form's top-left corner so the form keeps the same
        ' grip point while dragged; for example, Left 100 and cursor X 130 give offset 30, so
        ' cursor X 200 moves Left to 170.
        _CurrentPosition.X = Cursor.Position.X - Left
        _CurrentPosition.Y = Cursor.Position.Y - Top
    End Sub

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub OnMouseMove(ByVal Sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseMove, lblTop.MouseMove
        Select Case _MouseButton
            Case MouseButtons.Left
                Top = Cursor.Position.Y - _CurrentPosition.Y
                Left = Cursor.Position.X - _CurrentPosition.X
                Update()
            ' With no button held, the form is only repainted.
            Case MouseButtons.None
                Update()
        End Select
    End Sub

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub OnMouseUp(ByVal Sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseUp, lblTop.MouseUp
        _MouseButton = MouseButtons.None
    End Sub

    Private Sub chkAutoLimit_CheckedChanged(sender As Object, e As EventArgs) Handles chkAutoLimit.CheckedChanged

        ' Checking auto-limit disables manual entry and the prompt option; unchecking enables them
        ' again.
        If (_isInitialized) Then
            Select Case chkAutoLimit.Checked
                Case True
                    txtLimit.Enabled = False
                    lblDaysBetweenCheck.Enabled = False
                    chkPrompt.Enabled = False
                Case Else
                    txtLimit.Enabled = True
                    lblDaysBetweenCheck.Enabled = True
                    chkPrompt.Enabled = True
            End Select
        End If

    End Sub

    Public Sub AllowNumeric(ByVal T As TextBox,
                            ByVal allow As Boolean)

        If (T Is Nothing) Then
            Exit Sub
        Else
            If (allow) Then
                ' Removing before adding keeps exactly one handler attached, although the
                ' constructor and Load both call this.
                RemoveHandler T.KeyPress, AddressOf CheckKeyPress
                AddHandler T.KeyPress, AddressOf CheckKeyPress
            Else
                RemoveHandler T.KeyPress, AddressOf CheckKeyPress
            End If
        End If

    End Sub

    Private Sub CheckKeyPress(ByVal sender As Object,
                              ByVal e As System.Windows.Forms.KeyPressEventArgs)

        ' Only numbers, Back, Enter and [TAB] 
        Select Case e.KeyChar
            ' Back and Tab pass through because Handled stays False.
            Case Chr(Keys.Back), Chr(Keys.Tab)
            ' Enter is swallowed and replaced by Tab then Enter, moving focus on and sending Enter
            ' to the next control.
            Case Chr(Keys.Enter)
                e.Handled = True
                Windows.Forms.SendKeys.Send("{TAB}")
                Windows.Forms.SendKeys.Send("{ENTER}")
            Case "0"c To "9"c
            Case Else
                e.Handled = True
        End Select

    End Sub

    ''' <summary>
    ''' Runs on both LostFocus and MouseLeave, so the error mark and OK state refresh whenever
    ''' either happens.
    ''' </summary>
    Private Sub txtLimit_Validated(sender As System.Object, e As System.EventArgs) Handles txtLimit.LostFocus, txtLimit.MouseLeave

        Dim i As Int32

        If (Int32.TryParse(txtLimit.Text, i)) Then
            ' For example, 2 or 31 set the error while 3 and 30 clear it; unparsable text also
            ' clears it and enables OK.
            If (i < 3 Or i > 30) Then
                ErrorProvider.SetError(txtLimit, My.Resources.ToolTip_AllowedRange)
            Else
                ErrorProvider.SetError(txtLimit, String.Empty)
            End If
        Else
            ErrorProvider.SetError(txtLimit, String.Empty)
        End If

        If (ErrorProvider.GetError(txtLimit) <> String.Empty) Then
            btnOK.Enabled = False
        Else
            btnOK.Enabled = True
        End If

    End Sub


End Class
