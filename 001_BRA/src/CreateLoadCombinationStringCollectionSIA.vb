' Builds the fixed list of SIA load combination formulas as text, each a weighted sum of load
' cases L1 to L8 where the parenthesised group holds the accompanying cases. CreateCollection
' picks one of two sets of fourteen formulas by the element's HLoadAndWind flag. It feeds every
' string into one LoadCombination and returns the StringCollection that the final Add call yields.
Imports SellaVia.Calculation

Public Class CreateLoadCombinationStringCollectionSIA
  Inherits CreateLoadCombinationStringCollection

  Public Overrides Function CreateCollection(ByVal _DataElement As Data_Element) As System.Collections.Specialized.StringCollection
    Dim LoadCombinList As New System.Collections.Specialized.StringCollection
    Dim LoadCombin As New LoadCombination
    ' Numbers are formatted with the current culture, so under a comma decimal separator f1
    ' appears as 1,35; f1 uses two decimals (N2), f2 and f3 one (N1).
    Dim f1 As Single = 1.35
    Dim f2 As Single = 1.5
    Dim f3 As Single = 0.8

    If _DataElement.LoadCaseCombination.HLoadAndWind Then
      ' Example with a point separator: 1.35*L1+1.5*L2+0.8*(L4|L5|L6|L7|L8). Each of the first
      ' seven formulas leads with one case at f2, and L2 and L3 never appear in the same formula.
      LoadCombin.Add(String.Format("{0:N2}*L1+{1:N1}*L2+{2:N1}*(L4|L5|L6|L7|L8)", f1, f2, f3))
      LoadCombin.Add(String.Format("{0:N2}*L1+{1:N1}*L3+{2:N1}*(L4|L5|L6|L7|L8)", f1, f2, f3))
      LoadCombin.Add(String.Format("{0:N2}*L1+{1:N1}*L4+{2:N1}*(L2|L3|L5|L6|L7|L8)", f1, f2, f3))
      LoadCombin.Add(String.Format("{0:N2}*L1+{1:N1}*L5+{2:N1}*(L2|L3|L4|L6|L7|L8)", f1, f2, f3))
      LoadCombin.Add(String.Format("{0:N2}*L1+{1:N1}*L6+{2:N1}*(L2|L3|L4|L5|L7|L8)", f1, f2, f3))
      LoadCombin.Add(String.Format("{0:N2}*L1+{1:N1}*L7+{2:N1}*(L2|L3|L4|L5|L6|L8)", f1, f2, f3))
      LoadCombin.Add(String.Format("{0:N2}*L1+{1:N1}*L8+{2:N1}*(L2|L3|L4|L5|L6|L7)", f1, f2, f3))
      ' The literal 1 fills both {0} slots, giving 1.0*L1+1.0*L2+0.8*(L4|L5|L6|L7|L8).
      LoadCombin.Add(String.Format("{0:N1}*L1+{0:N1}*L2+{1:N1}*(L4|L5|L6|L7|L8)", 1, f3))
      LoadCombin.Add(String.Format("{0:N1}*L1+{0:N1}*L3+{1:N1}*(L4|L5|L6|L7|L8)", 1, f3))
      LoadCombin.Add(String.Format("{0:N1}*L1+{0:N1}*L4+{1:N1}*(L2|L3|L5|L6|L7|L8)", 1, f3))
      LoadCombin.Add(String.Format("{0:N1}*L1+{0:N1}*L5+{1:N1}*(L2|L3|L4|L6|L7|L8)", 1, f3))
      LoadCombin.Add(String.Format("{0:N1}*L1+{0:N1}*L6+{1:N1}*(L2|L3|L4|L5|L7|L8)", 1, f3))
      LoadCombin.Add(String.Format("{0:N1}*L1+{0:N1}*L7+{1:N1}*(L2|L3|L4|L5|L6|L8)", 1, f3))
      ' Only this last Add's return value is kept; the earlier ones are discarded.
      LoadCombinList = LoadCombin.Add(String.Format("{0:N1}*L1+{0:N1}*L8+{1:N1}*(L2|L3|L4|L5|L6|L7)", 1, f3))

    Else
      LoadCombin.Add(String.Format("{0:N2}*L1+{1:N1}*L2+{2:N1}*(L4|L7|L8)", f1, f2, f3))
      LoadCombin.Add(String.Format("{0:N2}*L1+{1:N1}*L3+{2:N1}*(L4|L7|L8)", f1, f2, f3))
      LoadCombin.Add(String.Format("{0:N2}*L1+{1:N1}*L4+{2:N1}*(L2|L3|L5|L6|L7|L8)", f1, f2, f3))
      LoadCombin.Add(String.Format("{0:N2}*L1+{1:N1}*L5+{2:N1}*(L2|L3|L4|L6|L7|L8)", f1, f2, f3))
      LoadCombin.Add(String.Format("{0:N2}*L1+{1:N1}*L6+{2:N1}*(L2|L3|L4|L5|L7|L8)", f1, f2, f3))
      LoadCombin.Add(String.Format("{0:N2}*L1+{1:N1}*L7+{2:N1}*(L2|L3|L4|L5|L6|L8)", f1, f2, f3))
      LoadCombin.Add(String.Format("{0:N2}*L1+{1:N1}*L8+{2:N1}*(L2|L3|L4|L5|L6|L7)", f1, f2, f3))
      LoadCombin.Add(String.Format("{0:N1}*L1+{0:N1}*L2+{1:N1}*(L4|L7|L8)", 1, f3))
      LoadCombin.Add(String.Format("{0:N1}*L1+{0:N1}*L3+{1:N1}*(L4|L7|L8)", 1, f3))
      LoadCombin.Add(String.Format("{0:N1}*L1+{0:N1}*L4+{1:N1}*(L2|L3|L5|L6|L7|L8)", 1, f3))
      LoadCombin.Add(String.Format("{0:N1}*L1+{0:N1}*L5+{1:N1}*(L2|L3|L4|L6|L7|L8)", 1, f3))
      LoadCombin.Add(String.Format("{0:N1}*L1+{0:N1}*L6+{1:N1}*(L2|L3|L4|L5|L7|L8)", 1, f3))
      LoadCombin.Add(String.Format("{0:N1}*L1+{0:N1}*L7+{1:N1}*(L2|L3|L4|L5|L6|L8)", 1, f3))
      LoadCombinList = LoadCombin.Add(String.Format("{0:N1}*L1+{0:N1}*L8+{1:N1}*(L2|L3|L4|L5|L6|L7)", 1, f3))
    End If

    Return LoadCombinList
  End Function

End Class
