' Expands a load-combination formula into every individual combination row and appends them to
' CombinationsList. GetCombinations first rewrites the range shorthands, then LiveLoadCombinations
' swaps each '?' group for a placeholder "[i]" and each '|' group for "{i}", adds the placeholder
' formula as one row and multiplies out the "[i]" groups. AlternativLoadCombinations then
' multiplies out the "{i}" groups and must run afterwards, because it reads the groups and the row
' filled there. Rows accumulate across Add calls until Clear, and _FirstNewCombination marks where
' the current call's rows begin.
Imports System.Text.RegularExpressions
Imports ASFrame.Calculation
Imports System.Globalization
Imports System.Text
Imports System.Collections.Specialized
Imports System.Windows.Forms

'Version mit StringBuilder 30.4.2005
''' <summary>
''' This class creates myLoadCases.
''' </summary>
Public Class LoadCombinationSB
    Private _Comment As String = String.Empty
    ''' <summary>
    ''' Raw formula of the latest call; _BaseFormular holds it after range expansion and, once
    ''' groups were found, with "[i]" and "{i}" placeholders in their place.
    ''' </summary>
    Private _Formular As String
    Private _BaseFormular As String
    ''' <summary>
    ''' Groups in match order: the position in this collection is the number i in the placeholder
    ''' that replaced the group, and _AlternativLoadGroup does the same for "{i}".
    ''' </summary>
    Private _LiveLoadGroup As StringCollection
    Private _AlternativLoadGroup As StringCollection
    ''' <summary>
    ''' Index of the first combination added by the current GetCombinations call.
    ''' </summary>
    Private _FirstNewCombination As Integer
    Private _CombinationsList As New StringCollection
    ''' <summary>
    ''' Shared by both expansion loops; each use sets Length to 0 first, so no text from the
    ''' previous rewrite is left over.
    ''' </summary>
    Private sb1 As New StringBuilder(1000)

#Region "Properties"
    Public Property Comment() As String
        Get
            Return _Comment
        End Get
        Set(ByVal Value As String)
            _Comment = Value
        End Set
    End Property
    Public ReadOnly Property Formular() As String
        Get
            Return _Formular
        End Get
    End Property
    Public ReadOnly Property BaseFormular() As String
        Get
            Return _BaseFormular
        End Get
    End Property
    Public Property CombinationsList() As StringCollection
        Get
            Return _CombinationsList
        End Get
        Set(ByVal value As StringCollection)
            _CombinationsList = value
        End Set
    End Property
#End Region

#Region "Constructors"
    Public Sub New()
        'Standard Creator
    End Sub
    Public Sub New(ByVal Formular As String)
        Me.New(Formular, False)
    End Sub
    Public Sub New(ByVal Formular As String, ByVal L1IsDeadLoad As Boolean)
        MyBase.New()
        Me.GetCombinations(Formular, L1IsDeadLoad)
    End Sub
#End Region

    Public Sub Clear()
        _CombinationsList.Clear()
    End Sub
    Public Function Add(ByVal Formular As String) As StringCollection
        Return Me.Add(Formular, False)
    End Function
    Public Function Add(ByVal Formular As String, ByVal L1IsDeadLoad As Boolean) As StringCollection
        Me.GetCombinations(Formular, L1IsDeadLoad)
        Return _CombinationsList
    End Function

#Region "Privat"
    ''' <summary>
    ''' Takes the given formular string and calculates the load combinations.
    ''' </summary>
    ''' <param name="L1IsDeadLoad">If True, only combinations containing the first load L1 are kept.</param>
    Private Sub GetCombinations(ByVal Formular As String, ByVal L1IsDeadLoad As Boolean)
        _Formular = Formular
        _FirstNewCombination = _CombinationsList.Count
        'Abkürzungen aufheben
        _BaseFormular = Me.ExclamationMarkToPlus(Formular)
        _BaseFormular = Me.DoublePointToQuestionMark(_BaseFormular)
        If _BaseFormular.IndexOf("?"c) >= 0 Or _BaseFormular.IndexOf("|"c) >= 0 Then ' Verkehrslast
            ' If neither regex matches, no row at all is added for this formula.
            Me.LiveLoadCombinations()
            Me.AlternativLoadCombinations()
        Else
            ' A formula without '?' or '|' yields exactly one row, e.g. "L1!L3" gives "L1+L2+L3".
            _CombinationsList.Add(_BaseFormular)
        End If
        'Nur Eigenlastfälle
        If L1IsDeadLoad = True Then Me.L1DeadLoad()
    End Sub

    Private Sub L1DeadLoad()
        ' Walks backwards down to the first row of this call, so RemoveAt does not shift rows
        ' still to be checked and rows from earlier calls are kept. "L1(?!\d)" keeps "L1+L2" but
        ' drops "L10+L2".
        For a As Integer = _CombinationsList.Count - 1 To _FirstNewCombination Step -1
            If Not Regex.IsMatch(_CombinationsList(a), "L1(?!\d)") Then
                _CombinationsList.RemoveAt(a)
            End If
        Next
    End Sub

    Protected Overridable Function ExclamationMarkToPlus(ByVal Formular As String) As String
        Dim r As New Regex("L\d*!L\d*")
        Return r.Replace(Formular, New MatchEvaluator(AddressOf Me.ExclamationMarkToPlusProc))
    End Function
    Protected Overridable Function ExclamationMarkToPlusProc(ByVal m As Match) As String
        Try
            ' Strips each 'L' and splits on '!': "L2!L5" gives "L2+L3+L4+L5". If the end is below
            ' the start, only "L2" remains, and a side without digits makes the conversion throw,
            ' so the match becomes "ERR".
            Dim vv() As String = m.Value.Replace("L", "").Split("!"c)
            Dim FromValue, ToValue As Integer
            Dim result As String = String.Empty
            FromValue = Convert.ToInt32(vv(0))
            ToValue = Convert.ToInt32(vv(1))
            result &= String.Format("L{0}", FromValue.ToString)
            FromValue += 1
            For a As Integer = FromValue To ToValue
                result &= String.Format("+L{0}", a.ToString)
            Next
            Return result
        Catch ex As Exception
            Return "ERR"
        End Try
    End Function

    Protected Overridable Function DoublePointToQuestionMark(ByVal Formular As String) As String
        Dim r As New Regex("L\d*:L\d*")
        Return r.Replace(Formular, New MatchEvaluator(AddressOf Me.DoublePointToQuestionMarkProc))
    End Function
    Protected Overridable Function DoublePointToQuestionMarkProc(ByVal m As Match) As String
        Try
            ' Same scheme joined with '?', so "L2:L4" becomes the live group "L2?L3?L4".
            Dim vv() As String = m.Value.Replace("L", "").Split(":"c)
            Dim FromValue, ToValue As Integer
            Dim result As String = String.Empty
            FromValue = Convert.ToInt32(vv(0))
            ToValue = Convert.ToInt32(vv(1))
            result &= String.Format("L{0}", FromValue.ToString)
            FromValue += 1
            For a As Integer = FromValue To ToValue
                result &= String.Format("?L{0}", a.ToString)
            Next
            Return result
        Catch ex As Exception
            Return "ERR"
        End Try
    End Function


    Protected Sub LiveLoadCombinations()
        Dim currCulture As CultureInfo = Application.CurrentCulture
        'Treffersuche
        Dim r As New Regex(String.Format("(\d*(\{0}\d*)?\*)?L\d*(\?(\d*(\{0}\d*)?\*)?L\d*)+", currCulture.NumberFormat.NumberDecimalSeparator))
        _LiveLoadGroup = New StringCollection
        ' "L1+L2?L3" becomes "L1+[0]" with group 0 = "L2?L3"; "L1" is not taken because a '+'
        ' follows it.
        _BaseFormular = r.Replace(_BaseFormular, New MatchEvaluator(AddressOf Me.QuestionMarksToCombinationsProc))
        'Alternativgruppen
        r = New Regex("L\d*(\|L\d*)+")
        _AlternativLoadGroup = New StringCollection
        _BaseFormular = r.Replace(_BaseFormular, New MatchEvaluator(AddressOf Me.AlternativToCombinationsProc))

        If _LiveLoadGroup.Count > 0 Or _AlternativLoadGroup.Count > 0 Then
            _CombinationsList.Add(_BaseFormular)
            For i As Integer = 0 To _LiveLoadGroup.Count - 1
                Dim s As String() = _LiveLoadGroup(i).Split("?"c)
                Dim combinations As New StringCollection
                Dim lastFormular As String = String.Format("{0}{1}{2}", "[", i.ToString, "]")
                ' Builds every non-empty subset of the n members, e.g. "Lx1", "Lx1+Lx2", "Lx2" for
                ' n = 2, which is 2^n − 1 entries.
                Me.CreateLoadCaseCombination(combinations, "", 1, s.Length)
                For a As Integer = 0 To combinations.Count - 1
                    ' Substitutes from the highest index down so that "Lx1" is not replaced inside
                    ' "Lx10" to "Lx19"; group "L2?L3" yields "L2", "L2+L3" and "L3".
                    For d As Integer = s.Length To 1 Step -1
                        sb1.Length = 0
                        sb1.Append(combinations(a))
                        sb1.Replace("Lx" & d.ToString, s(d - 1))
                        combinations(a) = sb1.ToString
                    Next
                Next
                ' The leading "0" is the choice of no member, giving 2^n variants per row.
                combinations.Insert(0, "0")
                Dim max As Integer = _CombinationsList.Count - 1
                Dim actualCombinationIndex As Integer = 0
                ' Runs once per row present before this group: an expanded row is removed so the
                ' next original row slides into actualCombinationIndex, while its replacements go
                ' to the end and are left for later groups. "L1+[0]" becomes "L1+0", "L1+L2",
                ' "L1+L2+L3" and "L1+L3".
                For col As Integer = 0 To max
                    If _CombinationsList(actualCombinationIndex).IndexOf(lastFormular) > -1 Then
                        For a As Integer = 0 To combinations.Count - 1
                            sb1.Length = 0
                            sb1.Append(_CombinationsList(actualCombinationIndex))
                            sb1.Replace(lastFormular, combinations(a))
                            ' Drops a "0" at the start or end of a parenthesised sum, e.g.
                            ' "(0+L4)" becomes "(L4)".
                            sb1.Replace("(0+", "(")
                            sb1.Replace("+0)", ")")
                            _CombinationsList.Add(sb1.ToString)
                        Next
                        max -= 1
                        _CombinationsList.RemoveAt(actualCombinationIndex)
                    Else
                        actualCombinationIndex += 1
                    End If
                Next
            Next
        End If
    End Sub
    Protected Overridable Function QuestionMarksToCombinationsProc(ByVal m As Match) As String
        Try
            _LiveLoadGroup.Add(m.Value)
            Return String.Format("{0}{1}{2}", "[", (_LiveLoadGroup.Count - 1).ToString, "]")
        Catch ex As Exception
            Return "ERR"
        End Try
    End Function
    ''' <summary>
    ''' Depth-first: each level appends an index above the previous one, adds the row and recurses
    ''' from the next index, so subsets come out in lexicographic order without repeats.
    ''' </summary>
    Private Sub CreateLoadCaseCombination(ByRef CombinationsList As StringCollection, ByVal BaseCombination As String, ByVal StartValue As Integer, ByVal EndValue As Integer)
        Dim a As String
        Dim b As String = BaseCombination
        For A1 As Integer = StartValue To EndValue
            a = "Lx" & A1.ToString
            If b.IndexOf(a) < 0 Then
                If BaseCombination.Length > 0 Then
                    a = "+" & a
                End If
                b = BaseCombination & a
                CombinationsList.Add(b)
                Me.CreateLoadCaseCombination(CombinationsList, b, A1 + 1, EndValue)
            End If
        Next
    End Sub


    Protected Sub AlternativLoadCombinations()
        For i As Integer = 0 To _AlternativLoadGroup.Count - 1
            ' "L4|L5" gives "0", "L4" and "L5", so each row with "{i}" becomes three rows holding
            ' at most one alternative.
            Dim s As String() = ("0|" & _AlternativLoadGroup(i)).Split("|"c)
            Dim lastFormular As String = String.Format("{0}{1}{2}", "{", i.ToString, "}")
            Dim max As Integer = _CombinationsList.Count - 1
            Dim actualCombinationIndex As Integer = 0
            ' Uses the same remove-and-append walk as the live groups, which are already expanded
            ' here, so "L1+L2?L3+L4|L5" ends with 4 × 3 = 12 rows.
            For col As Integer = 0 To max
                If _CombinationsList(actualCombinationIndex).IndexOf(lastFormular) > -1 Then
                    For a As Integer = 0 To s.Length - 1
                        sb1.Length = 0
                        sb1.Append(_CombinationsList(actualCombinationIndex))
                        sb1.Replace(lastFormular, s(a))
                        sb1.Replace("(0+", "(")
                        sb1.Replace("+0)", ")")
                        _CombinationsList.Add(sb1.ToString)
                    Next
                    max -= 1
                    _CombinationsList.RemoveAt(actualCombinationIndex)
                Else
                    actualCombinationIndex += 1
                End If
            Next
        Next
    End Sub
    Protected Overridable Function AlternativToCombinationsProc(ByVal m As Match) As String
        Try
            _AlternativLoadGroup.Add(m.Value)
            Return String.Format("{0}{1}{2}", "{", (_AlternativLoadGroup.Count - 1).ToString, "}")
        Catch ex As Exception
            Return "ERR"
        End Try
    End Function
#End Region
End Class
