Imports System.Reflection
Imports System.Windows.Forms

''' <summary>
''' Answers the modal dialogs that 005's registration code opens while a test drives it. A WinForms
''' timer on the test's thread ticks inside their modal loops: message boxes are recorded and closed,
''' other dialogs go to the test's handler (which acts through Act) or are closed. An exception that
''' a button throws there is collected in Errors.
''' </summary>
Friend NotInheritable Class ModalDialogs
    Implements IDisposable

    Private ReadOnly _timer As New Timer With {.Interval = 100}
    Private ReadOnly _handler As Func(Of Form, Boolean)
    Private ReadOnly _handled As New HashSet(Of Form)
    Public ReadOnly Messages As New List(Of String)
    Public ReadOnly Errors As New List(Of Exception)

    Public Sub New(Optional handler As Func(Of Form, Boolean) = Nothing)
        _handler = handler
        AddHandler _timer.Tick, AddressOf Answer
        AddHandler Application.ThreadException, AddressOf Collect
        _timer.Start()
    End Sub

    Private Sub Answer(sender As Object, e As EventArgs)
        For Each f In Application.OpenForms.Cast(Of Form)().Where(Function(x) x.Modal AndAlso Not _handled.Contains(x)).ToList()
            ' Mono's message box keeps its text in this field.
            Dim text = f.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
            If text IsNot Nothing Then
                Messages.Add(CStr(text.GetValue(f)))
                f.Close()
            ElseIf _handler IsNot Nothing AndAlso _handler(f) Then
                _handled.Add(f)
            Else
                f.Close()
            End If
        Next
    End Sub

    Private Sub Collect(sender As Object, e As Threading.ThreadExceptionEventArgs)
        Errors.Add(e.Exception)
    End Sub

    ''' <summary>
    ''' Runs steps in the dialog's loop. Mono keeps an exception of a BeginInvoke callback to itself, so
    ''' it is handed to Application.ThreadException, where a real click's exception goes.
    ''' </summary>
    Public Shared Sub Act(f As Form, steps As Action)
        f.BeginInvoke(Sub()
                          Try
                              steps()
                          Catch ex As Exception
                              Application.OnThreadException(ex)
                          End Try
                      End Sub)
    End Sub

    Public Shared Function Find(Of T As Control)(owner As Control, name As String) As T
        Return CType(owner.Controls.Find(name, True).First(), T)
    End Function

    ''' <summary>The registration texts of 005, as its forms show them.</summary>
    Public Shared Function Text(name As String) As String
        Return New Resources.ResourceManager("SellaVia.SoftRegAuto.Resources", GetType(SellaVia.SoftRegAuto.frmRegistration).Assembly).GetString(name)
    End Function

    ''' <summary>
    ''' A first-run user: gives consent in the DSGVO dialog and enters an e-mail in the user data
    ''' dialog.
    ''' </summary>
    Public Shared Function FirstRunUser(f As Form) As Boolean
        If TypeOf f Is SellaVia.SoftRegAuto.frmDSGVO Then
            Act(f, Sub()
                       Find(Of CheckBox)(f, "chkConsentRegistration").Checked = True
                       Find(Of Button)(f, "btnReadAndUnderstood").PerformClick()
                   End Sub)
            Return True
        ElseIf TypeOf f Is SellaVia.SoftRegAuto.frmUserData Then
            Act(f, Sub()
                       Find(Of TextBox)(f, "txtval_Email").Text = "max.mustermann@example.com"
                       Find(Of Button)(f, "btnApply").PerformClick()
                       Find(Of Button)(f, "btnOk").PerformClick()
                   End Sub)
            Return True
        End If
        Return False
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        _timer.Dispose()
        RemoveHandler Application.ThreadException, AddressOf Collect
    End Sub
End Class
