' Builds and checks registration keys of the form XXXX+XXXX from a three-hex-digit program ID and
' an expiry day number, each masked by XOR. The server-side constructor encodes a RegID and an
' expiry date into GetPlusKey. The client-side constructor decodes a plus key and checks it
' against a request key. If both checks pass, it derives an authorisation key of the form
' XXXX-XXXX. Every key ends in a check digit from CheckDigitCode: a position-weighted sum of hex
' digit values reduced modulo 36.
Imports System
Imports System.Linq
Imports System.Runtime.CompilerServices

Public Class PlusKey
    Implements IPlusKeyPortable
    Private StartDate As Date = New Date(1970, 1, 1)
    ''' <summary>
    ''' Weight for each character position in Pruefsumme_Code; a code longer than 12 characters
    ''' would index past the end.
    ''' </summary>
    Private ReadOnly _primes As Integer() = New Integer() {3, 5, 7, 11, 13, 17, 19, 23, 29, 31, 37, 41}
    Private Const _Const_Hex As Integer = 16
    Private _PlusKey As String
    Private _RequestKey As String
    Private _Result As String
    Private _ProgramIdCheckOk As Boolean
    Private _CheckDigitOk As Boolean
    Private _PlusKeyFailed As Boolean
    Private _ExpiresDate As Date
    Private _RegID As String = String.Empty
    Private _PlusKey_FromRegID_ExpiresDate As String

    Public Sub New(RegID As String, ExpiresDate_ As DateTime)       ' _You_ Source Serverside
        _RegID = RegID
        _ExpiresDate = ExpiresDate_
        Dim datvalue As Integer = (ExpiresDate_ - StartDate).Days - 1   ' Minus One Day wegen Clientabprüfung in Registration 
        ' Only the low 16 bits of the day count survive. X8 gives eight hex digits and the last
        ' four are kept, e.g. 18999 gives "00004A37" and then "4A37".
        Dim hexvalue As String = (datvalue.ToString("X8")).Substring(4, 4)
        ' RegID is read as hex and XORed with FFF, e.g. "123" becomes "EDC". A two-digit result is
        ' zero-padded to three.
        Dim dwProgramCode_Verschleiert As String = String.Format("{0:x}", Int32.Parse(RegID, Globalization.NumberStyles.HexNumber) Xor Int32.Parse("FFF", Globalization.NumberStyles.HexNumber)).ToUpper()
        If dwProgramCode_Verschleiert.Length = 2 Then
            dwProgramCode_Verschleiert = $"0{dwProgramCode_Verschleiert}"
        End If

        ' The date digits are XORed with FFFF, e.g. "4A37" becomes "B5C8", and the result is not
        ' padded.
        Dim dwExpiresDayNumberDate_Verschleiert As String = String.Format("{0:x}", Int32.Parse(hexvalue, Globalization.NumberStyles.HexNumber) Xor Int32.Parse("FFFF", Globalization.NumberStyles.HexNumber)).ToUpper()
        Dim PlusKey_FromRegID_ExpiresDate = $"{dwProgramCode_Verschleiert}{dwExpiresDayNumberDate_Verschleiert}"
        Dim PlusKey_CheckDigit As String = CheckDigitCode(PlusKey_FromRegID_ExpiresDate)
        ' The seven code characters are split 4+3 around "+" and the check digit is appended. E.g.
        ' "EDCB5C8" sums to 733, and 733 mod 36 = 13 gives "D", so the key is "EDCB+5C8D".
        _PlusKey_FromRegID_ExpiresDate = $"{PlusKey_FromRegID_ExpiresDate.Substring(0, 4)}+{PlusKey_FromRegID_ExpiresDate.Substring(4, 3)}{PlusKey_CheckDigit}"
        ' Self-check of the new key; it only throws when a debugger is attached.
        If Not CheckDigitProofed(_PlusKey_FromRegID_ExpiresDate) Then
            If Debugger.IsAttached Then
                Throw New Exception($"Warning - Pluskey Generation failed for RegID = {RegID} with Expires date {ExpiresDate_}. The checkdigit is wrong. (FALSE)")
            End If
        End If
    End Sub

    Public Sub New(RequestKey As String, PlusKey As String)         ' _You_ Source Clientside
        _RequestKey = RequestKey
        _PlusKey = PlusKey
        ' SetPlusKey rewrites _PlusKey into its decoded form before any check, so later substrings
        ' read the plain date digits.
        SetPlusKey()
        If Me._PlusKeyFailed = False Then
            If CheckPlusKey() Then
                ' The request key's checksum in hex is followed by the four decoded date digits.
                ' E.g. checksum 733 ("2DD") with "EDC4+A379" gives "2DD4A37".
                Dim _Key As String = $"{ CalcCheckSumRequestKey() }{_PlusKey.Substring(3, 1)}{_PlusKey.Substring(5, 3)}"
                ' The key is split 4+3 with "-" and a check digit over all of _Key is appended,
                ' e.g. "2DD4A37" becomes "2DD4-A37G".
                _Result = $"{_Key.Substring(0, 4)}-{_Key.Substring(4, 3)}{CheckDigitCode(_Key)}"
            End If
        Else
            _ProgramIdCheckOk = False
            _CheckDigitOk = False
        End If

    End Sub

    Private Sub SetPlusKey()
        Try
            ' Keeps the program code, replaces the date part by its XOR-decoded hex and appends a
            ' fresh check digit. E.g. "EDCB+5C8D" becomes "EDC4A379", then "EDC4+A379".
            _PlusKey = $"{ $"{_PlusKey.Substring(0, 3)}{EncodeDate(_PlusKey)}".ToUpper() }{CheckDigitCode($"{_PlusKey.Substring(0, 3)}{EncodeDate(_PlusKey)}".ToUpper())}"
            _PlusKey = $"{_PlusKey.Substring(0, 4)}+{_PlusKey.Substring(4, 4)}"

        Catch ex As Exception
            ' Any exception, such as a key too short for the substrings, marks the key failed. The
            ' client-side constructor then clears both check flags.
            Me._PlusKeyFailed = True

        End Try

    End Sub

    Private ReadOnly Property PlusKeyFailed As Boolean
        Get
            Return Me._PlusKeyFailed
        End Get
    End Property

    Public ReadOnly Property [ProgramIdCheckOk] As Boolean Implements IPlusKeyPortable.ProgramIdCheckOk
        Get
            Return Me._ProgramIdCheckOk
        End Get
    End Property

    Public ReadOnly Property [CheckDigitOk] As Boolean Implements IPlusKeyPortable.CheckDigitOk
        Get
            Return Me._CheckDigitOk
        End Get
    End Property

    Public ReadOnly Property [Get_AuthorisationKeyFromPlusKey] As String Implements IPlusKeyPortable.Get_AuthorisationKeyFromPlusKey
        Get
            ' Nothing unless both checks passed in the client-side constructor.
            Return Me._Result
        End Get
    End Property

    Private Function CheckPlusKey() As Boolean
        If Me._PlusKeyFailed Then
            Return False
        Else
            Me._ProgramIdCheckOk = VerifyCorrektProgramID()
            Me._CheckDigitOk = CheckDigitProofed(Me._PlusKey)

            ' Returns True only when both checks pass; every other path falls through to the
            ' default False.
            If Me._ProgramIdCheckOk AndAlso Me._CheckDigitOk Then
                Return (Me._CheckDigitOk)
            End If

        End If

    End Function

    Private Function CalcCheckSumRequestKey() As String
        ' Uses characters 0-3, 5-8 and 10-12 of the request key, skipping the separators at
        ' positions 4 and 9, and returns the weighted sum as uppercase hex.
        Return Convert.ToString(Pruefsumme_Code($"{_RequestKey.Substring(0, 4)}{_RequestKey.Substring(5, 4)}{_RequestKey.Substring(10, 3)}"), _Const_Hex).ToUpper()
    End Function

    Public Function VerifyCorrektProgramID() As Boolean Implements IPlusKeyPortable.VerifyCorrektProgramID
        ''geht von PlusKey as String aus, CheckDigitProofed muss bereits aufgerufen sein
        ''hardCode " check if program ID is correct"
        Dim wert As String = _PlusKey.Substring(0, 3)
        ' Reverses the server-side XOR, e.g. "EDC" becomes "123". The result is padded to three
        ' digits before it is compared with request-key characters 10-12.
        Dim check As String = String.Format("{0:x}", Int32.Parse(wert, Globalization.NumberStyles.HexNumber) Xor Int32.Parse("FFF", Globalization.NumberStyles.HexNumber)).ToUpper()
        If check.Length = 2 Then
            check = $"0{check}"
        End If
        If check.Length = 1 Then
            check = $"00{check}"
        End If
        Return check.Equals(_RequestKey.Substring(10, 3))
    End Function

    ''' <summary>
    ''' Refactor of function from frmCheckDigit."Set_PlusKey filename"
    ''' </summary>
    ''' <param name="Answer_Key">Pluskey to decode datum</param>
    ''' <returns></returns>
    Private Shared Function EncodeDate(Answer_Key As String) As String
        ''Nur für Hilfensoftware"
        Dim wert As String = $"{Answer_Key.Substring(3, 1)}{Answer_Key.Substring(5, 3)}"
        ' XOR with FFFF undoes the server-side masking of the four date digits; the result is
        ' lowercase and unpadded.
        Dim DecodedDate As String = String.Format("{0:x}", Int32.Parse(wert, Globalization.NumberStyles.HexNumber) Xor Int32.Parse("FFFF", Globalization.NumberStyles.HexNumber))
        Return DecodedDate
    End Function


    ''' <summary>
    ''' This function generates a checksum for a code. Is a replace funtion to decore the registration
    ''' </summary>
    ''' <param name="Code">Code to be processed</param>
    ''' <returns>checksum integer from 0 to 1295</returns>
    Private Function Pruefsumme_Code(Code As String) As Integer
        ''Nur für Hilfensoftware" 
        Code = Replace(Code, "+", "", Compare:=CompareMethod.Text)
        Dim Pruefsumme As Integer
        For i As Integer = 0 To Code.Length - 1
            ' Digits weigh their own value and letters A-F their hex value 10-15. Any other
            ' character makes the whole sum -1.
            If IsNumeric(Code.Substring(i, 1)) Then
                Pruefsumme += _primes(i) * Val(Code.Substring(i, 1))
            Else
                Dim ch As Integer = Convert.ToInt32(Convert.ToChar(Code.Substring(i, 1).ToUpper()))
                If ch < Asc("A") Or ch > Asc("F") Then
                    Return -1
                Else
                    Pruefsumme += _primes(i) * Convert.ToInt32(Convert.ToUInt32(Code.Substring(i, 1), _Const_Hex))
                End If
            End If
        Next
        Return Pruefsumme
    End Function

    ''' <summary>
    ''' This function generates a checkdigit for a code
    ''' </summary>
    ''' <param name="Code">code to be processed</param>
    ''' <returns>string with the first digit of the checksum stored in the hexadecimal sequence</returns>
    Private Function CheckDigitCode(Code As String) As String
        ''Nur für Hilfensoftware"
        Dim Pruefziffer As Integer = Pruefsumme_Code(Code)
        ' VB Mod keeps the sign, so a -1 checksum yields the string "-1", which never equals a
        ' one-character check digit.
        Pruefziffer = Pruefziffer Mod 36
        ' Values 0-9 are returned as digits, and values 10-35 map to "A"-"Z".
        If Pruefziffer <= 9 Then
            Return Pruefziffer
        Else
            Pruefziffer += Convert.ToInt32(Asc("A")) - 10
            Return Chr(Pruefziffer)
        End If
    End Function

    ''' <summary>
    ''' This function checks whether the checkdigit of an answer key is correct
    ''' </summary>
    ''' <param name="Answer_Key">answer key to be tested</param>
    ''' <returns>Boolean</returns>
    Private Function CheckDigitProofed(Answer_Key As String) As Boolean
        ''Nur für Hilfensoftware"
        Dim Code As String = Replace(Answer_Key, "+", String.Empty)
        ' After "+" is removed, the last character is the check digit; the rest is summed again
        ' and compared.
        Dim TestCheckDigit As String = Right(Code, 1)
        Code = Left(Code, (Len(Code) - 1))
        'check is code = CheckDigit
        If TestCheckDigit.Equals(CheckDigitCode(Code)) Then
            Return True
        Else
            Return False
        End If
    End Function

#Region "Public Property"
    ''' <returns>PlusKey as XXXX+XXXX</returns>
    Public ReadOnly Property GetPlusKey As String Implements IPlusKeyPortable.GetPlusKey
        Get
            ' Set only by the server-side constructor; it is Nothing on client-side instances.
            Return _PlusKey_FromRegID_ExpiresDate
        End Get
    End Property

#End Region

End Class
