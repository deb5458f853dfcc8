' STAND-IN for the outside licence library SellaVia.SoftReg (IHDSoftReg, IHDSoftReg3rdParty, SRFactory,
' SoftwareRegistration). The library itself cannot be had; this stand-in refuses every licence:
' no settings check passes, the remaining term is 0, no key verifies and saving makes nothing valid.
' Only the members the program's files call are declared.

''' <summary>The program's licence object, as SRFactory.SoftReg returns it.</summary>
Public Interface IHDSoftReg
    Function CheckFromSettings() As Boolean
    Function CheckFromSettings(graceDays As Integer) As Boolean
    Function Check() As Boolean
    Sub Save()
    Sub Save(fileName As String)
    ReadOnly Property RemainingTerm As Integer
    ReadOnly Property ExpirationDate As Date
    ReadOnly Property Requestkey As String
    Property Answerkey As String
    ReadOnly Property ProgramID As String
    ReadOnly Property GeneralKey As String
    ReadOnly Property IsDemoVersion As Boolean
End Interface

''' <summary>Licence object of a third-party program; the files only cast to it.</summary>
Public Interface IHDSoftReg3rdParty
    Inherits IHDSoftReg
End Interface
