Imports ASFrame.Calculation
Imports System.Text.RegularExpressions
Imports System.Globalization
Imports System.Collections.Specialized
Imports System.Windows.Forms

''' <summary>
''' This class creates myLoadCases.
''' </summary>
Public Class LoadCombination
    Private _Comment As String = String.Empty
    Protected m_Formular As String
    Private _BaseFormular As String
    Private _LiveLoadGroup As StringCollection
    Private _AlternativLoadGroup As StringCollection
    ''' <summary>
    ''' This list is emptied only by Clear or replaced through the property. Each constructor call
    ''' or Add appends its results after the entries already held.
    ''' </summary>
    Private _CombinationsList As New StringCollection()
    Private _FirstNewCombination As Integer


#Region "Properties"
    Public Property Comment() As String
        Get
            Return _Comment
        End Get
        Set(ByVal Value As String)
            _Comment = Value
        End Set
    End Property
    ''' <summary>
    ''' Returns the given load combination formular as string.
    ''' </summary>
    Public ReadOnly Property Formular() As String
        Get
            Return m_Formular
        End Get
    End Property
    ''' <summary>
    ''' Returns the simplified basic formular as string.
    ''' </summary>
    Public ReadOnly Property BaseFormular() As String
        Get
            ' When the formula has '?' or '|' groups, this holds the range-expanded formula with
            ' each group replaced by a "[i]" or "{i}" placeholder, e.g. "L1+[0]".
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
    ''' <summary>
    ''' Creates a new instance of LoadCombination.
    ''' </summary>
    Public Sub New()
        'Standard Creator
    End Sub
    ''' <summary>
    ''' Creates a new instance of LoadCombination and fills it with the resultant combinations.
    ''' </summary>
    ''' <param name="Formular">The given formular to be calculated</param>
    Public Sub New(ByVal Formular As String)
        Me.New(Formular, False)
    End Sub
    ''' <summary>
    ''' Creates a new instance of LoadCombination and fills it with the resultant combinations.
    ''' </summary>
    ''' <param name="Formular">The given formular to be calculated</param>
    ''' <param name="L1IsDeadLoad">If True, only combinations containing the first load (L1) are kept.</param>
    Public Sub New(ByVal Formular As String, ByVal L1IsDeadLoad As Boolean)
        MyBase.New()
        Me.GetCombinations(Formular, L1IsDeadLoad)
    End Sub

#End Region

    Public Sub Clear()
        _CombinationsList.Clear()
    End Sub
    ''' <summary>
    ''' Adds new combinations to the current combinations list and returns the resultant and totally list.
    ''' </summary>
    ''' <param name="Formular">The given formular to be calculated</param>
    Public Function Add(ByVal Formular As String) As StringCollection
        Return Me.Add(Formular, False)
    End Function
    ''' <summary>
    ''' Adds new combinations to the current combinations list and returns the resultant and totally list.
    ''' </summary>
    ''' <param name="Formular">The given formular to be calculated</param>
    ''' <param name="L1IsDeadLoad">If True, only combinations containing the first load (L1) are kept.</param>
    Public Function Add(ByVal Formular As String, ByVal L1IsDeadLoad As Boolean) As StringCollection
        Me.GetCombinations(Formular, L1IsDeadLoad)
        Return _CombinationsList
    End Function

    ''' <summary>
    ''' Resolves the formular string to create load combinations.
    ''' </summary>
    ''' <param name="Formular">The given formular to be calculated</param>
    ''' <param name="L1IsDeadLoad">If True, only combinations containing the first load (L1) are kept.</param>
    Private Sub GetCombinations(ByVal Formular As String, ByVal L1IsDeadLoad As Boolean)
        m_Formular = Formular
        _FirstNewCombination = _CombinationsList.Count
        'Abkürzungen aufheben
        _BaseFormular = Me.ExclamationMarkToPlus(Formular)
        _BaseFormular = Me.DoublePointToQuestionMark(_BaseFormular)
        ' A formula with '?' or '|' but no group the patterns recognise adds no combination,
        ' because both expansion steps then do nothing.
        If _BaseFormular.IndexOf("?"c) >= 0 Or _BaseFormular.IndexOf("|"c) >= 0 Then ' Verkehrslast
            Me.LiveLoadCombinations()
            ' Must run after LiveLoadCombinations, which collects the '|' groups expanded here.
            Me.AlternativLoadCombinations()
        Else
            _CombinationsList.Add(_BaseFormular)
        End If
        'Nur Eigenlastfälle
        If L1IsDeadLoad = True Then Me.L1DeadLoad()
    End Sub

    ''' <summary>
    ''' Returns only combinations with L1 (Deadload).
    ''' </summary>
    Private Sub L1DeadLoad()
        ' Runs backwards so RemoveAt does not shift entries not yet checked.
        For a As Integer = _CombinationsList.Count - 1 To _FirstNewCombination Step -1
            ' The lookahead keeps "L1" from matching inside "L10" or "L12".
            If Not Regex.IsMatch(_CombinationsList(a), "L1(?!\d)") Then
                _CombinationsList.RemoveAt(a)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Returns the load cases sum out of a load cases with '!' delimiter.
    ''' </summary>
    ''' <param name="Formular">String with a formular with '!'.</param>
    Protected Overridable Function ExclamationMarkToPlus(ByVal Formular As String) As String
        Dim r As New Regex("L\d*!L\d*")
        ' Example: "L2!L4" becomes "L2+L3+L4".
        Return r.Replace(Formular, New MatchEvaluator(AddressOf Me.ExclamationMarkToPlusProc))
    End Function
    ''' <summary>
    ''' Proc for regex.Replace
    ''' </summary>
    Protected Overridable Function ExclamationMarkToPlusProc(ByVal m As Match) As String
        Try
            Dim vv() As String = m.Value.Replace("L", "").Split("!"c)
            Dim FromValue, ToValue As Integer
            Dim result As String = String.Empty
            ' A bound without digits, or outside the Int32 range, makes Convert throw, and the
            ' whole match becomes "ERR". If the second bound is not larger than the first, only
            ' the first load is written, so "L5!L3" gives "L5".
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

    ''' <summary>
    ''' Returns all alternativ cases with ':' delimiter.
    ''' </summary>
    ''' <param name="Formular">String with a formular with ':'.</param>
    Protected Overridable Function DoublePointToQuestionMark(ByVal Formular As String) As String
        Dim r As New Regex("L\d*:L\d*")
        ' Example: "L2:L4" becomes "L2?L3?L4", which LiveLoadCombinations then treats as one
        ' optional group.
        Return r.Replace(Formular, New MatchEvaluator(AddressOf Me.DoublePointToQuestionMarkProc))
    End Function
    ''' <summary>
    ''' Proc for regex.Replace
    ''' </summary>
    Protected Overridable Function DoublePointToQuestionMarkProc(ByVal m As Match) As String
        Try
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

    ''' <summary>
    ''' This routine returns the load caese combinations for all variable load cases with '?' as delimiter.
    ''' </summary>
    Protected Sub LiveLoadCombinations()
        Dim currCulture As CultureInfo = Application.CurrentCulture
        'Treffersuche
        Dim r As New Regex(String.Format("(\d*(\{0}\d*)?\*)*((L\d*)|\((L\d*)(\+(L\d*))*\))(\?(\d*(\{0}\d*)?\*)*L\d*)+", currCulture.NumberFormat.NumberDecimalSeparator))
        _LiveLoadGroup = New StringCollection
        ' Each match is replaced by "[i]", where i is its index in _LiveLoadGroup. '|' groups get
        ' "{i}" below, so the two kinds of placeholder never collide.
        _BaseFormular = r.Replace(_BaseFormular, New MatchEvaluator(AddressOf Me.QuestionMarksToCombinationsProc))
        'Alternativgruppen
        r = New Regex("L\d*(\|L\d*)+")
        _AlternativLoadGroup = New StringCollection
        _BaseFormular = r.Replace(_BaseFormular, New MatchEvaluator(AddressOf Me.AlternativToCombinationsProc))

        ' The result count is the product of 2^n for each '?' group of n members and k+1 for each
        ' '|' group of k members.
        If _LiveLoadGroup.Count > 0 Or _AlternativLoadGroup.Count > 0 Then
            _CombinationsList.Add(_BaseFormular)
            For i As Integer = 0 To _LiveLoadGroup.Count - 1
                Dim s As String() = _LiveLoadGroup(i).Split("?"c)
                Dim combinations As New StringCollection
                Dim lastFormular As String = String.Format("{0}{1}{2}", "[", i.ToString, "]")
                ' Builds every non-empty subset in ascending index order. For 3 members: Lx1,
                ' Lx1+Lx2, Lx1+Lx2+Lx3, Lx1+Lx3, Lx2, Lx2+Lx3, Lx3.
                Me.CreateLoadCaseCombination(combinations, "", 1, s.Length)
                For a As Integer = 0 To combinations.Count - 1
                    ' Replaces from the highest index down, so "Lx1" is not substituted inside
                    ' "Lx10" or higher.
                    For d As Integer = s.Length To 1 Step -1
                        combinations(a) = combinations(a).Replace("Lx" & d.ToString, s(d - 1))
                    Next
                Next
                ' "0" stands for none of the group's loads, giving 2^n options.
                combinations.Insert(0, "0")
                Dim max As Integer = _CombinationsList.Count - 1
                Dim actualCombinationIndex As Integer = 0
                ' The For bound is read once, so exactly the entries present before this pass are
                ' visited. A matching entry is removed in place, so the index does not advance.
                ' Its expansions are appended behind all older entries and are left for later
                ' passes, which resolve their remaining placeholders.
                For col As Integer = 0 To max
                    If _CombinationsList(actualCombinationIndex).IndexOf(lastFormular) > -1 Then
                        For a As Integer = 0 To combinations.Count - 1
                            ' "L1+L2?L3" has base "L1+[0]" and gives "L1+0", "L1+L2", "L1+L2+L3",
                            ' "L1+L3". Only a "0" right after "(" or right before ")" is removed;
                            ' elsewhere it stays as a zero term.
                            _CombinationsList.Add(_CombinationsList(actualCombinationIndex).Replace(lastFormular, combinations(a)).Replace("(0+", "(").Replace("+0)", ")"))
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
    ''' <summary>
    ''' Proc for regex.Replace
    ''' </summary>
    Protected Overridable Function QuestionMarksToCombinationsProc(ByVal m As Match) As String
        Try
            _LiveLoadGroup.Add(m.Value)
            Return String.Format("{0}{1}{2}", "[", (_LiveLoadGroup.Count - 1).ToString, "]")
        Catch ex As Exception
            Return "ERR"
        End Try
    End Function

    ''' <summary>
    ''' Each call appends the base extended by one higher index, then recurses from the next index.
    ''' Every subset therefore appears exactly once, and the recursion depth is at most EndValue.
    ''' </summary>
    Private Sub CreateLoadCaseCombination(ByRef CombinationsList As StringCollection, ByVal BaseCombination As String, ByVal StartValue As Integer, ByVal EndValue As Integer)
        Dim a As String
        Dim CurrentValue As String = BaseCombination
        For A1 As Integer = StartValue To EndValue
            a = "Lx" & A1.ToString
            If CurrentValue.IndexOf(a) < 0 Then
                If BaseCombination.Length > 0 Then
                    a = "+" & a
                End If
                CurrentValue = BaseCombination & a
                CombinationsList.Add(CurrentValue)
                Me.CreateLoadCaseCombination(CombinationsList, CurrentValue, A1 + 1, EndValue)
            End If
        Next
    End Sub

    Protected Sub AlternativLoadCombinations()
        For i As Integer = 0 To _AlternativLoadGroup.Count - 1
            ' The leading "0" allows none of the alternatives. "L2|L3" gives "0", "L2" and "L3",
            ' so each combination holds at most one of them.
            Dim s As String() = ("0|" & _AlternativLoadGroup(i)).Split("|"c)
            Dim lastFormular As String = String.Format("{0}{1}{2}", "{", i.ToString, "}")
            Dim max As Integer = _CombinationsList.Count - 1
            Dim actualCombinationIndex As Integer = 0
            For col As Integer = 0 To max
                ' Same in-place walk as in LiveLoadCombinations: the original entry is replaced by
                ' its expansions, which are appended at the end.
                If _CombinationsList(actualCombinationIndex).IndexOf(lastFormular) > -1 Then
                    For a As Integer = 0 To s.Length - 1
                        _CombinationsList.Add(_CombinationsList(actualCombinationIndex).Replace(lastFormular, s(a)).Replace("(0+", "(").Replace("+0)", ")"))
                    Next
                    max -= 1
                    _CombinationsList.RemoveAt(actualCombinationIndex)
                Else
                    actualCombinationIndex += 1
                End If
            Next
        Next
    End Sub
    ''' <summary>
    ''' Proc for regex.Replace
    ''' </summary>
    Protected Overridable Function AlternativToCombinationsProc(ByVal m As Match) As String
        Try
            _AlternativLoadGroup.Add(m.Value)
            Return String.Format("{0}{1}{2}", "{", (_AlternativLoadGroup.Count - 1).ToString, "}")
        Catch ex As Exception
            Return "ERR"
        End Try
    End Function

End Class
