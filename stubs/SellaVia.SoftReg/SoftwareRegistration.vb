' STAND-IN for the outside licence library SellaVia.SoftReg: offline validation of an answer key.
' It refuses every key: no key verifies and every key counts as expired.

Public Class SoftwareRegistration
    Public Enum RegKeyVerifikation
        Valid
        InvalidCheckDigit
        Invalid
    End Enum

    Public Function VerifyRegKey(requestKey As String, answerKey As String) As RegKeyVerifikation
        Return RegKeyVerifikation.Invalid
    End Function

    ''' <summary>Days remaining of an answer key; below 0 means expired.</summary>
    Public Function TageRestlaufzeit(answerKey As String) As Integer
        Return -1
    End Function
End Class
