''' <summary>
''' Length quantity stored in metres, where each unit's factor is how many of that unit make one
''' metre. Parse puts a feet-and-inches reader in front of the inherited parser. Text containing an
''' apostrophe is split by regex into feet (') and inch ('') tokens, summed in centimetres and
''' stored through the cm unit. Any other text goes to the base Parse. TryParse wraps Parse, and
''' ToString picks a fixed number format by unit name.
''' </summary>
<Serializable>
Public Class Linear
    Inherits MeasurementBase(Of Linear, MeasurementUnit(Of Linear))

    Public Shared ReadOnly m As MeasurementUnit(Of Linear) = New MeasurementUnit(Of Linear)("m", "Meter", 1)
    Public Shared ReadOnly cm As MeasurementUnit(Of Linear) = New MeasurementUnit(Of Linear)("cm", "Zentimeter", 100)
    Public Shared ReadOnly mm As MeasurementUnit(Of Linear) = New MeasurementUnit(Of Linear)("mm", "Millimeter", 1000)
    Public Shared ReadOnly km As MeasurementUnit(Of Linear) = New MeasurementUnit(Of Linear)("km", "Kilometer", 1 / 1000)
    Public Shared ReadOnly µm As MeasurementUnit(Of Linear) = New MeasurementUnit(Of Linear)("µm", "Mikrometer", 1000000)

    ''' <summary>
    ''' Imperial per-metre factors are the inverse of the unit's length in metres, e.g. 1 / 0.0254 ≈
    ''' 39.37 inches per metre.
    ''' </summary>
    Public Shared ReadOnly Inch As MeasurementUnit(Of Linear) = New MeasurementUnit(Of Linear)("in.", "Zoll", 1 / 0.0254)
    Public Shared ReadOnly Feet As MeasurementUnit(Of Linear) = New MeasurementUnit(Of Linear)("ft", "Fuß", 1 / 0.3048)
    Public Shared ReadOnly Yard As MeasurementUnit(Of Linear) = New MeasurementUnit(Of Linear)("yard", "Yard", 1 / 0.9144)
    Public Shared ReadOnly Mile As MeasurementUnit(Of Linear) = New MeasurementUnit(Of Linear)("mi", "Landmeile", 1 / 1609)
    Public Shared ReadOnly NauticalMile As MeasurementUnit(Of Linear) = New MeasurementUnit(Of Linear)("nm", "Nautische Meile", 0.0005399276496949409)
    Public Shared ReadOnly Point As MeasurementUnit(Of Linear) = New MeasurementUnit(Of Linear)("pt", "Punkt", 1 / 0.0254 * 72)

    Public Shared Shadows Function Parse(text As String) As Linear

        If text.Contains("'") Then
            Try
                Dim textTemp = text
                ' A trailing space is appended; the single-apostrophe feet patterns only
                ' check that no second apostrophe follows, so a feet token at the end matches.
                text &= " "

                'pattern as string suchen mit apostroph, die ohne sind dann inch
                ' 12' 8/9''
                ' 45'

                Dim pattern = "(\d+[,|\.]?\d*'(?!'))|(\d*\s*\(*\d+\/\d+\)*'(?!'))|(\d+[,|\.]?\d*'')|(\d*\s*\(*\d+\/\d+\)*'')"
                ' The four alternatives are tried in order at each position: decimal feet,
                ' fractional feet (optionally preceded by a whole number, with optional
                ' parentheses), decimal inches and fractional inches. The (?!') lookahead stops a
                ' single-apostrophe alternative from taking the first half of ''.
                Dim regex As System.Text.RegularExpressions.Regex = New System.Text.RegularExpressions.Regex(pattern)
                Dim valueCM As Double = 0

                ' Worked example: "12' 8/9''" gives 12 * 30.48 + 8/9 * 2.54, about 368.018
                ' cm.
                For Each m As System.Text.RegularExpressions.Match In regex.Matches(text)
                    Dim str = m.Value

                    ' Uses 2.54 cm per inch for '' tokens, otherwise 30.48 cm per foot.
                    Dim factor = 2.54
                    If Not str.Contains("''") Then factor = 30.48

                    '1. Bruch nehmen und auswerten
                    Dim patternIn = "\(*\d+\/\d+\)*"
                    Dim valueIn As Double = 0
                    ' The fraction is read first and removed from both strings, so the later
                    ' plain-number search cannot pick up its numerator. For "5 1/2''": the
                    ' fraction gives 0.5, str becomes "5 ''", the whole number adds 5, and 5.5 *
                    ' 2.54 gives 13.97 cm.
                    Dim matchIn = System.Text.RegularExpressions.Regex.Match(str, patternIn)
                    If matchIn.Success Then
                        textTemp = StringExtensionMethods.ReplaceFirst(textTemp, matchIn.Value, "")
                        str = StringExtensionMethods.ReplaceFirst(str, matchIn.Value, "")

                        Dim arr = matchIn.Value.Replace("(", "").Replace(")", "").Trim.Split("/"c)
                        If arr.Length = 2 Then
                            valueIn = CDbl(arr(0)) / CDbl(arr(1))
                        End If
                    End If

                    '2. entfernen und auswerten
                    patternIn = "\d+[,|\.]?\d*"
                    matchIn = System.Text.RegularExpressions.Regex.Match(str, patternIn)
                    If matchIn.Success Then
                        textTemp = StringExtensionMethods.ReplaceFirst(textTemp, matchIn.Value, "")
                        ' CDbl reads the decimal separator under the current culture, so "1,5'"
                        ' and "1.5'" can be read differently on different machines.
                        valueIn += CDbl(matchIn.Value)
                    End If

                    valueIn *= factor

                    valueCM += valueIn
                Next

                ' Every consumed number was stripped from textTemp, so anything left after
                ' dropping apostrophes and spaces was not covered by the regex. For "3' x", "x"
                ' remains and the parse fails.
                textTemp = textTemp.Replace("'", "").Replace(" ", "")
                If textTemp.Length = 0 Then
                    Dim value As New Linear()
                    value(cm) = valueCM
                    Return value
                Else
                    Throw New ApplicationException(String.Format("The expression <{0}> could not be fully evaluated.", text.Trim))
                End If
            Catch ex As Exception
                ' Any failure, including the incomplete-evaluation error above, is rethrown as a
                ' new ApplicationException carrying the original as its inner exception.
                Throw New ApplicationException(String.Format("Conversion of the strings <{0}> is not possible.", text.Trim), ex)
            End Try
        End If

        'ansonsten ausgabe normal bearbeiten
        Return MeasurementBase(Of Linear, MeasurementUnit(Of Linear)).Parse(text)

    End Function

    ''' <summary>
    ''' Any exception from Parse, including one from a null text, gives False with result set to
    ''' Nothing.
    ''' </summary>
    Public Overloads Shared Function TryParse(ByVal text As String, ByRef result As Linear) As Boolean
        Try
            result = Parse(text)
            Return True
        Catch ex As Exception
            result = Nothing
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Units are matched by Name string and formatted with the current culture. Millimetres get no
    ''' decimals, centimetres at most one, metres one or two, inches exactly three, and any other
    ''' unit default double formatting. For example, 1.2 m prints as "1.20 m" and "120 cm".
    ''' </summary>
    Public Overrides Function ToString(ByVal unit As MeasurementUnit(Of Linear), ByVal showUnitSymbol As Boolean) As String
        If showUnitSymbol Then
            Select Case unit.Name
                Case "Millimeter"
                    Return String.Format("{0:f0} {1}", Me(unit), unit.Symbol)
                Case "Zentimeter"
                    Return String.Format("{0:0.#} {1}", Me(unit), unit.Symbol)
                Case "Meter"
                    Return String.Format("{0:0.0#} {1}", Me(unit), unit.Symbol)
                Case Inch.Name
                    Return String.Format("{0:0.000} {1}", Me(unit), unit.Symbol)
                Case Else
                    Return String.Format("{0} {1}", Me(unit), unit.Symbol)
            End Select
        Else
            Select Case unit.Name
                Case "Millimeter"
                    Return String.Format("{0:f0}", Me(unit))
                Case "Zentimeter"
                    Return String.Format("{0:0.#}", Me(unit))
                Case "Meter"
                    Return String.Format("{0:0.0#}", Me(unit))
                Case Inch.Name
                    Return String.Format("{0:0.000}", Me(unit))
                Case Else
                    Return String.Format("{0}", Me(unit))
            End Select
        End If
    End Function

End Class
