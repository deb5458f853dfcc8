' Defines a base class whose subclasses turn a Data_Element into a list of load-combination
' expressions. The DIN subclass writes fixed factors into templates over L1 to L8, choosing
' between templates with HLoadAndWind.
Imports SellaVia.Globalization
Imports SellaVia.Data
Imports SellaVia.Calculation

Public MustInherit Class CreateLoadCombinationStringCollection

    Public MustOverride Function CreateCollection(_DataElement As Data_Element) As Collections.Specialized.StringCollection

    Protected Sub New()
    End Sub

End Class

Public Class CreateLoadCombinationStringCollectionDIN
    Inherits CreateLoadCombinationStringCollection

    Public Overrides Function CreateCollection(_DataElement As Data_Element) As Collections.Specialized.StringCollection

        Dim LoadCombination As New LoadCombination()

        ' The N2 and N1 formats use the current culture, so the separator may differ; with a
        ' period separator, the first entry reads "1.35*L1+1.5*0.9*(L2|L3+L4:L8)".
        Dim G As Single = 1.35
        Dim Q As Single = 1.5
        Dim p As Single = 0.9

        ' Adds 16 entries when HLoadAndWind is True and 18 otherwise.
        If _DataElement.LoadCaseCombination.HLoadAndWind = True Then
            LoadCombination.Add(String.Format("{0:N2}*L1+{1:N1}*{2:N1}*(L2|L3+L4:L8)", G, Q, p))
        Else
            LoadCombination.Add(String.Format("{0:N2}*L1+{1:N1}*{2:N1}*(L2|L3+L4?L7?L8)", G, Q, p))
            LoadCombination.Add(String.Format("{0:N2}*L1+{1:N1}*{2:N1}*(L4:L8)", G, Q, p))
        End If
        LoadCombination.Add(String.Format("{0:N2}*L1+{1:N1}*L2", G, Q))
        LoadCombination.Add(String.Format("{0:N2}*L1+{1:N1}*L3", G, Q))
        LoadCombination.Add(String.Format("{0:N2}*L1+{1:N1}*L4", G, Q))
        LoadCombination.Add(String.Format("{0:N2}*L1+{1:N1}*L5", G, Q))
        LoadCombination.Add(String.Format("{0:N2}*L1+{1:N1}*L6", G, Q))
        LoadCombination.Add(String.Format("{0:N2}*L1+{1:N1}*L7", G, Q))
        LoadCombination.Add(String.Format("{0:N2}*L1+{1:N1}*L8", G, Q))

        If _DataElement.LoadCaseCombination.HLoadAndWind = True Then
            ' The same templates are repeated with every factor set to 1, giving
            ' "1.0*L1+1.0*0.9*(...)".
            LoadCombination.Add(String.Format("{0:N1}*L1+{0:N1}*{1:N1}*(L2|L3+L4:L8)", 1, p))
        Else
            LoadCombination.Add(String.Format("{0:N1}*L1+{0:N1}*{1:N1}*(L2|L3+L4?L7?L8)", 1, p))
            LoadCombination.Add(String.Format("{0:N1}*L1+{0:N1}*{1:N1}*(L4:L8)", 1, p))
        End If
        LoadCombination.Add(String.Format("{0:N1}*L1+{0:N1}*L2", 1))
        LoadCombination.Add(String.Format("{0:N1}*L1+{0:N1}*L3", 1))
        LoadCombination.Add(String.Format("{0:N1}*L1+{0:N1}*L4", 1))
        LoadCombination.Add(String.Format("{0:N1}*L1+{0:N1}*L5", 1))
        LoadCombination.Add(String.Format("{0:N1}*L1+{0:N1}*L6", 1))
        LoadCombination.Add(String.Format("{0:N1}*L1+{0:N1}*L7", 1))
        ' The method's result is the value returned by this last Add call.
        Return LoadCombination.Add(String.Format("{0:N1}*L1+{0:N1}*L8", 1))

    End Function

End Class
