Imports System.Globalization

''' <summary>
''' Evaluates formulas such as "1.35*(1.2+3.4)+1.5*-0.7" (+ - * / ^, brackets, signs). Numbers are
''' read in the current culture, the format the combination strings and Double.ToString write.
''' Setting Formular evaluates it; on an error (texts in ErrorExceptionText, language section
''' "FormularParser") Result is 0 and IsError True.
''' </summary>
Public Class ADFormularParser
    Public Shared ReadOnly Property Obj As New ADFormularParser

    ''' <summary>0 syntax error, 1 missing bracket, 2 division by zero, 3 empty formula.</summary>
    Public ErrorExceptionText() As String = {"Syntax error", "Missing bracket", "Division by zero", "Empty formula"}
    Public ReadOnly Property Result As Double
    Public ReadOnly Property IsError As Boolean
    Private _Formular As String = String.Empty
    Private _Pos As Integer

    Public Property Formular As String
        Get
            Return _Formular
        End Get
        Set(value As String)
            ' Spaces are dropped before parsing, so "1 2" reads as 12, and Nothing becomes an
            ' empty formula that raises the error text at index 3.
            _Formular = If(value, String.Empty).Replace(" ", "")
            _Pos = 0
            Try
                If _Formular.Length = 0 Then Throw New FormatException(ErrorExceptionText(3))
                _Result = Expression()
                ' Leftover text after a full expression is an error. For example, "(1+2))" stops
                ' at the second ")" and gets the text at index 1.
                If _Pos < _Formular.Length Then Throw New FormatException(ErrorExceptionText(If(_Formular(_Pos) = ")"c, 1, 0)))
                _IsError = False
            Catch ex As FormatException
                _Result = 0
                _IsError = True
            End Try
        End Set
    End Property

    ''' <summary>
    ''' The null character at the end stops every loop and test without separate bounds checks.
    ''' </summary>
    Private Function Peek() As Char
        Return If(_Pos < _Formular.Length, _Formular(_Pos), ControlChars.NullChar)
    End Function

    ''' <summary>
    ''' Sums are folded left to right, so "5-2-1" gives (5-2)-1 = 2.
    ''' </summary>
    Private Function Expression() As Double
        Dim v As Double = Term()
        Do While Peek() = "+"c OrElse Peek() = "-"c
            _Pos += 1
            v = If(_Formular(_Pos - 1) = "+"c, v + Term(), v - Term())
        Loop
        Return v
    End Function

    Private Function Term() As Double
        Dim v As Double = Unary()
        Do While Peek() = "*"c OrElse Peek() = "/"c
            _Pos += 1
            If _Formular(_Pos - 1) = "*"c Then
                v *= Unary()
            Else
                Dim d As Double = Unary()
                ' A zero divisor throws the text at index 2 instead of producing infinity.
                If d = 0 Then Throw New FormatException(ErrorExceptionText(2))
                v /= d
            End If
        Loop
        Return v
    End Function

    ''' <summary>
    ''' A sign covers a following power and ^ is right-associative: "-2^2" gives -4, "2^3^2" gives
    ''' 2^9 = 512, and "2^-1" gives 0.5.
    ''' </summary>
    Private Function Unary() As Double
        If Peek() = "-"c OrElse Peek() = "+"c Then
            _Pos += 1
            Return If(_Formular(_Pos - 1) = "-"c, -Unary(), Unary())
        End If
        Dim v As Double = Primary()
        If Peek() = "^"c Then
            _Pos += 1
            v = v ^ Unary()
        End If
        Return v
    End Function

    Private Function Primary() As Double
        If Peek() = "("c Then
            _Pos += 1
            Dim v As Double = Expression()
            If Peek() <> ")"c Then Throw New FormatException(ErrorExceptionText(1))
            _Pos += 1
            Return v
        End If
        ' A number: digits and the culture's decimal separator, then an optional exponent.
        Dim sep As String = CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator
        Dim start As Integer = _Pos
        ' The scan accepts any run of digits and separators, so "1.2.3" (with "." as separator) is
        ' consumed whole and then rejected by TryParse as a syntax error.
        Do While Char.IsDigit(Peek()) OrElse String.Compare(_Formular, _Pos, sep, 0, sep.Length) = 0 AndAlso _Pos < _Formular.Length
            _Pos += If(Char.IsDigit(Peek()), 1, sep.Length)
        Loop
        ' An exponent is taken only after at least one digit; a bare "e" is left unread.
        If _Pos > start AndAlso (Peek() = "E"c OrElse Peek() = "e"c) Then
            _Pos += 1
            If Peek() = "+"c OrElse Peek() = "-"c Then _Pos += 1
            Do While Char.IsDigit(Peek())
                _Pos += 1
            Loop
        End If
        Dim r As Double
        ' An empty slice, as in "()" or "*2", fails TryParse and gives the syntax error text.
        If Not Double.TryParse(_Formular.Substring(start, _Pos - start), NumberStyles.Float, CultureInfo.CurrentCulture, r) Then
            Throw New FormatException(ErrorExceptionText(0))
        End If
        Return r
    End Function
End Class
