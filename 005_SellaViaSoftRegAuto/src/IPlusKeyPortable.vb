''' <summary>
''' Read-only contract for program id and check-digit results, the plus key, an authorisation key
''' and program id verification.
''' </summary>
Public Interface IPlusKeyPortable

    ReadOnly Property ProgramIdCheckOk() As Boolean
    ReadOnly Property CheckDigitOk() As Boolean
    ReadOnly Property Get_AuthorisationKeyFromPlusKey As String
    ReadOnly Property GetPlusKey As String


    Function VerifyCorrektProgramID() As Boolean

End Interface
