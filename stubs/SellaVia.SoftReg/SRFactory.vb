' STAND-IN for the outside licence library SellaVia.SoftReg: the factory of the licence object.
' The licence it returns refuses every licence (see RefusingSoftReg).

Public NotInheritable Class SRFactory
    Public Shared Function SoftReg(code As String, generalKey As String) As IHDSoftReg
        Return New RefusingSoftReg(code)
    End Function
End Class

''' <summary>
''' Refuses every licence: CheckFromSettings and Check are False, the remaining term is 0 (expires
''' today), Save stores nothing, no demo version and an empty general key. The request key is
''' built from this machine's name and the program id (characters 10-12), as the files read it.
''' </summary>
Friend Class RefusingSoftReg
    Implements IHDSoftReg3rdParty

    Private ReadOnly _ProgramID As String
    Private _Answerkey As String = String.Empty

    Public Sub New(code As String)
        _ProgramID = If(code, String.Empty)
    End Sub

    Public Function CheckFromSettings() As Boolean Implements IHDSoftReg.CheckFromSettings
        Return False
    End Function

    Public Function CheckFromSettings(graceDays As Integer) As Boolean Implements IHDSoftReg.CheckFromSettings
        Return False
    End Function

    Public Function Check() As Boolean Implements IHDSoftReg.Check
        Return False
    End Function

    Public Sub Save() Implements IHDSoftReg.Save
    End Sub

    Public Sub Save(fileName As String) Implements IHDSoftReg.Save
    End Sub

    Public ReadOnly Property RemainingTerm As Integer Implements IHDSoftReg.RemainingTerm
        Get
            Return 0
        End Get
    End Property

    Public ReadOnly Property ExpirationDate As Date Implements IHDSoftReg.ExpirationDate
        Get
            Return Date.Today
        End Get
    End Property

    Public ReadOnly Property Requestkey As String Implements IHDSoftReg.Requestkey
        Get
            Dim hash = New System.Security.Cryptography.SHA1Managed().ComputeHash(System.Text.Encoding.UTF8.GetBytes(Environment.MachineName & _ProgramID))
            Dim hex = BitConverter.ToString(hash).Replace("-", "")
            Return String.Format("{0}-{1}-{2}{3}", hex.Substring(0, 4), hex.Substring(4, 4), (_ProgramID & "000").Substring(0, 3).ToUpper(), hex.Substring(8, 1))
        End Get
    End Property

    Public Property Answerkey As String Implements IHDSoftReg.Answerkey
        Get
            Return _Answerkey
        End Get
        Set(value As String)
            _Answerkey = value
        End Set
    End Property

    Public ReadOnly Property ProgramID As String Implements IHDSoftReg.ProgramID
        Get
            Return _ProgramID
        End Get
    End Property

    Public ReadOnly Property GeneralKey As String Implements IHDSoftReg.GeneralKey
        Get
            Return String.Empty
        End Get
    End Property

    Public ReadOnly Property IsDemoVersion As Boolean Implements IHDSoftReg.IsDemoVersion
        Get
            Return False
        End Get
    End Property
End Class
