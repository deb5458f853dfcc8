''' <summary>
''' Checks an answer key typed by the user against the request key of an IHDSoftReg instance and
''' shows a message box for each rejection. CheckAnswerKey is the entry point. A key that fits the
''' registration-code pattern goes through Check_CheckDigit, which asks
''' SoftwareRegistration.VerifyRegKey to match it to the stored request key, and then through
''' Check_Expired, which asks for the remaining days. A key outside the pattern is accepted only if
''' it equals CommonData.RegGeneralKey, and that case sets IsClassicGeneralKey.
''' </summary>
Public Class Verify
    Private ReadOnly _RequestCode As String
    Private SoftReg As SellaVia.SoftReg.IHDSoftReg
    Private _IsClassicGeneralKey As Boolean

    Public Sub New(ByVal _softReg As SellaVia.SoftReg.IHDSoftReg)
        ' The request key is read once here; every later check compares against this stored string
        ' rather than reading the key again.
        _RequestCode = _softReg.Requestkey
        Me.SoftReg = _softReg
    End Sub

    Private Shared Function Check_Expired(ByVal _AnswerKey As String) As Boolean
        Dim RemainingDays As Integer = (New SellaVia.SoftReg.SoftwareRegistration).TageRestlaufzeit(_AnswerKey)
        ' Zero remaining days still passes; only a negative count rejects, and the message shows
        ' its absolute value, so -5 is reported as 5.
        If RemainingDays < 0 Then
            MessageBox.Show(String.Format(My.Resources.Resources.Msg_SoftReg_Check_Expired_0, Math.Abs(RemainingDays)) & Environment.NewLine & Environment.NewLine & My.Resources.Resources.Msg_SoftReg_Check_Expired_1 & Environment.NewLine & My.Resources.Resources.Msg_SoftReg_Check_Expired_2, "Dalnono autom. software registration", MessageBoxButtons.OK, MessageBoxIcon.Hand)
            Return False
        ElseIf RemainingDays < 3 Then
            Return True
        Else
            Return True
        End If
    End Function

    Public Function CheckAnswerKey(ByVal _Answer As String) As Boolean
        If ValidatingRegEx.TestAnswerKey(_Answer) Then
            _Answer = _Answer.ToUpper().ToString()
            If Not Check_CheckDigit(_RequestCode, _Answer) Then
                Return False
            ElseIf Not Check_Expired(_Answer) Then
                Return False
            Else
                Return True
            End If
        ElseIf Not _Answer.Equals(CommonData.RegGeneralKey) Then
            MessageBox.Show(String.Format(My.Resources.Resources.Msg_SoftReg_HintForCorrectKeyPattern, Environment.NewLine, _Answer), Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
            Return False
        Else
            ' Never reset to False, so once the general key is accepted the property stays True
            ' for this instance.
            _IsClassicGeneralKey = True
            Return True
        End If
    End Function

    Private Shared Function Check_CheckDigit(ByVal _RequestKey As String, ByVal _AnswerKey As String) As Boolean
        If _AnswerKey.Equals(CommonData.RegGeneralKey) Then
            Return True
        Else
            Dim Result As Boolean
            Select Case (New SellaVia.SoftReg.SoftwareRegistration).VerifyRegKey(_RequestKey, _AnswerKey)
                Case SellaVia.SoftReg.SoftwareRegistration.RegKeyVerifikation.Valid
                    Result = True
                Case SellaVia.SoftReg.SoftwareRegistration.RegKeyVerifikation.InvalidCheckDigit
                    MessageBox.Show(String.Format("{0}{1}{2}", My.Resources.Resources.Msg_SoftReg_Check_CheckDigit_0, Environment.NewLine, My.Resources.Resources.Msg_SoftReg_Check_CheckDigit_1), My.Resources.Resources.MsgBox_Caption, MessageBoxButtons.OK, MessageBoxIcon.Hand)
                    Result = False
                ' Any result other than Valid or InvalidCheckDigit gets the generic failure text.
                Case Else
                    MessageBox.Show(String.Format("{0}{1}{2}", My.Resources.Resources.Msg_SoftReg_Check_Failed, Environment.NewLine, My.Resources.Resources.Msg_SoftReg_Check_CheckDigit_1), My.Resources.Resources.MsgBox_Caption, MessageBoxButtons.OK, MessageBoxIcon.Hand)
                    Result = False
            End Select
            Return Result
        End If
    End Function

    Public ReadOnly Property IsClassicGeneralKey As Boolean
        Get
            Return _IsClassicGeneralKey
        End Get
    End Property
End Class
