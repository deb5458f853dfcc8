Option Explicit On
#If CONFIG = "Debug" Then
Option Strict On
#Else
Option Strict Off
#End If

' In SellaVia.ExceptionHandling: a namespace SellaVia.Exception would hide System.Exception in
' every file that imports SellaVia.
Namespace ExceptionHandling

    ''' <summary>
    ''' What the error dialog shows of an exception: message, type and stack trace, inner
    ''' exceptions included.
    ''' </summary>
    Public Class ExceptionInfo
        ''' <summary>
        ''' May be Nothing. Message then returns an empty string, and ToString returns only the
        ''' heading line.
        ''' </summary>
        Private ReadOnly _Exception As System.Exception

        Public Sub New(ByVal ex As System.Exception)
            _Exception = ex
        End Sub

        Public ReadOnly Property Exception() As System.Exception
            Get
                Return _Exception
            End Get
        End Property

        Public ReadOnly Property Message() As String
            Get
                Return If(_Exception Is Nothing, String.Empty, _Exception.Message)
            End Get
        End Property

        ''' <summary>
        ''' Program, version, date and every exception of the chain with its stack trace.
        ''' </summary>
        Public Overrides Function ToString() As String
            Dim sb As New System.Text.StringBuilder
            ' The heading line holds product name, version and the time when ToString runs, not
            ' the time of the error.
            sb.AppendLine(String.Format("{0} {1}  {2}", Application.ProductName, Application.ProductVersion, DateTime.Now))
            Dim ex As System.Exception = _Exception
            ' Walks from the outer exception down the InnerException chain, so the outermost comes
            ' first. Each exception adds a blank line, its full type name with its message, and
            ' its stack trace.
            While ex IsNot Nothing
                sb.AppendLine()
                sb.AppendLine(ex.GetType().FullName & ": " & ex.Message)
                ' StackTrace is Nothing for an exception that was never thrown. AppendLine then
                ' adds only a line break.
                sb.AppendLine(ex.StackTrace)
                ex = ex.InnerException
            End While
            Return sb.ToString()
        End Function
    End Class

    ''' <summary>
    ''' Error dialog: the message on top, the details below. The switches show the restart
    ''' check box (the program restarts on closing when it is ticked), the link that mails the
    ''' report and the button that hands the error to a debugger.
    ''' </summary>
    Public Class frmExceptionInfo
        Inherits System.Windows.Forms.Form

        Private ReadOnly _Info As ExceptionInfo
        Private _UnhandledException As Boolean
        Friend ReadOnly lblMessage As New Label
        Friend ReadOnly txtDetails As New TextBox
        Friend ReadOnly chkRestart As New CheckBox
        Friend ReadOnly lnkReport As New LinkLabel
        ''' <summary>
        ''' WithEvents lets btnDebug_Click attach through Handles. lnkReport is wired with
        ''' AddHandler in the constructor instead.
        ''' </summary>
        Friend WithEvents btnDebug As New Button
        Friend WithEvents btnClose As New Button

        Public Sub New(ByVal info As ExceptionInfo)
            _Info = info
            Text = Application.ProductName
            ' The layout is set by hand for this 520 x 340 client size. The anchors keep the
            ' message and details stretching with the window while the bottom row stays on the
            ' bottom edge.
            ClientSize = New Size(520, 340)
            StartPosition = FormStartPosition.CenterScreen
            FormBorderStyle = FormBorderStyle.Sizable
            lblMessage.SetBounds(12, 12, 496, 48)
            lblMessage.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
            lblMessage.Text = info.Message
            txtDetails.SetBounds(12, 66, 496, 218)
            txtDetails.Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right
            txtDetails.Multiline = True
            txtDetails.ReadOnly = True
            txtDetails.ScrollBars = ScrollBars.Both
            ' The multiline TextBox breaks lines only at CR LF. The first Replace turns every LF
            ' into CR LF, which also turns an existing CR LF into CR CR LF, and the second Replace
            ' folds that back. Example: "a" CR LF "b" LF "c" becomes "a" CR CR LF "b" CR LF "c",
            ' then "a" CR LF "b" CR LF "c".
            txtDetails.Text = info.ToString().Replace(vbLf, vbCrLf).Replace(vbCr & vbCrLf, vbCrLf)
            chkRestart.SetBounds(12, 296, 200, 24)
            chkRestart.Text = "Restart"
            lnkReport.SetBounds(220, 300, 110, 20)
            lnkReport.Text = "Report error"
            AddHandler lnkReport.LinkClicked, AddressOf lnkReport_LinkClicked
            btnDebug.SetBounds(338, 296, 80, 26)
            btnDebug.Text = "Debug"
            btnClose.SetBounds(428, 296, 80, 26)
            btnClose.Text = "OK"
            ' Closing with this button ends ShowDialog with DialogResult.OK.
            btnClose.DialogResult = DialogResult.OK
            ' All four bottom controls start hidden, and only Close is shown again. The other
            ' three appear only through the Show properties.
            For Each c As Control In New Control() {chkRestart, lnkReport, btnDebug, btnClose}
                c.Anchor = AnchorStyles.Bottom Or AnchorStyles.Right
                c.Visible = False
            Next
            btnClose.Visible = True
            ' The check box sits at the left, so it is re-anchored bottom-left after the loop gave
            ' it bottom-right.
            chkRestart.Anchor = AnchorStyles.Bottom Or AnchorStyles.Left
            Controls.AddRange(New Control() {lblMessage, txtDetails, chkRestart, lnkReport, btnDebug, btnClose})
            ' Enter presses Close.
            AcceptButton = btnClose
        End Sub

        ''' <summary>
        ''' True for an error no code caught: the caption says so.
        ''' </summary>
        Public Property UnhandledException() As Boolean
            Get
                Return _UnhandledException
            End Get
            Set(ByVal value As Boolean)
                _UnhandledException = value
                ' Rewrites the whole caption from the product name, so setting False removes the
                ' suffix again.
                Text = Application.ProductName & If(value, " - Unhandled exception", String.Empty)
            End Set
        End Property

        Public Property ShowAppRestartCheckBox() As Boolean
            Get
                Return chkRestart.Visible
            End Get
            Set(ByVal value As Boolean)
                chkRestart.Visible = value
            End Set
        End Property

        Public Property ShowReportErrorLabel() As Boolean
            Get
                Return lnkReport.Visible
            End Get
            Set(ByVal value As Boolean)
                lnkReport.Visible = value
            End Set
        End Property

        Public Property ShowDebugButton() As Boolean
            Get
                Return btnDebug.Visible
            End Get
            Set(ByVal value As Boolean)
                btnDebug.Visible = value
            End Set
        End Property

        Private Sub lnkReport_LinkClicked(ByVal sender As Object, ByVal e As LinkLabelLinkClickedEventArgs)
            ' Passes EMail.Start an empty first argument, a subject made of product name and
            ' message, and the full report from ExceptionInfo.ToString.
            EMail.Start(String.Empty, Application.ProductName & ": " & _Info.Message, _Info.ToString())
        End Sub

        Private Sub btnDebug_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnDebug.Click
            ' Debugger.Launch asks the user to attach a debugger and returns whether one is
            ' attached. Break is reached only when a debugger is there, so without one the click
            ' does nothing.
            If Debugger.IsAttached OrElse Debugger.Launch() Then Debugger.Break()
        End Sub

        Protected Overrides Sub OnFormClosed(ByVal e As FormClosedEventArgs)
            MyBase.OnFormClosed(e)
            ' The base call comes first, so FormClosed handlers run before the restart. A hidden
            ' check box never triggers a restart, even when ticked.
            If chkRestart.Visible AndAlso chkRestart.Checked Then Application.Restart()
        End Sub
    End Class

End Namespace
