''' <summary>
''' Lineload holds a force-per-length value and formats it in any of its unit fields. Each unit is a
''' shared MeasurementUnit whose factor gives how many of that unit make one N/mm. ToString reads
''' the value in the requested unit through the base class's default indexer, Me(unit). It then
''' applies a fixed format for each unit, with or without the symbol.
''' </summary>
<Serializable>
Public Class Lineload
    Inherits MeasurementBase(Of Lineload, MeasurementUnit(Of Lineload))

    ''' <summary>
    ''' The base unit is N/mm (factor 1). kN/m also has factor 1 because 1 N/mm equals 1 kN/m.
    ''' Example: 2.5 N/mm reads as 2500 N/m, 2.5 kN/m or 0.025 kN/cm.
    ''' </summary>
    Public Shared ReadOnly N_mm As MeasurementUnit(Of Lineload) = New MeasurementUnit(Of Lineload)("N/mm", "Newton pro Millimeter", 1)
    ''' <summary>
    ''' One N/mm is 10 N/cm because a centimetre is ten millimetres, so 2.5 N/mm reads as 25 N/cm.
    ''' </summary>
    Public Shared ReadOnly N_cm As MeasurementUnit(Of Lineload) = New MeasurementUnit(Of Lineload)("N/cm", "Newton pro Zentimeter", 10)
    Public Shared ReadOnly N_m As MeasurementUnit(Of Lineload) = New MeasurementUnit(Of Lineload)("N/m", "Newton pro Meter", 1000)
    ''' <summary>
    ''' A kilonewton is 1000 N, so 1 N/mm is 0.001 kN/mm.
    ''' </summary>
    Public Shared ReadOnly kN_mm As MeasurementUnit(Of Lineload) = New MeasurementUnit(Of Lineload)("kN/mm", "Kilonewton pro Millimeter", 1 / 1000)
    Public Shared ReadOnly kN_cm As MeasurementUnit(Of Lineload) = New MeasurementUnit(Of Lineload)("kN/cm", "Kilonewton pro Zentimeter", 1 / 100)
    Public Shared ReadOnly kN_m As MeasurementUnit(Of Lineload) = New MeasurementUnit(Of Lineload)("kN/m", "Kilonewton pro Meter", 1)
    ''' <summary>
    ''' One N/mm equals 10 N/cm, and dividing by a million newtons per meganewton gives 0.00001
    ''' MN/cm.
    ''' </summary>
    Public Shared ReadOnly MN_cm As MeasurementUnit(Of Lineload) = New MeasurementUnit(Of Lineload)("MN/cm", "Meganewton pro Zentimeter", 1 / 100000)
    ''' <summary>
    ''' One N/mm equals 1000 N/m, which is 0.001 MN/m.
    ''' </summary>
    Public Shared ReadOnly MN_m As MeasurementUnit(Of Lineload) = New MeasurementUnit(Of Lineload)("MN/m", "Meganewton pro Meter", 1 / 1000)

    ''' <summary>
    ''' Factors are units per N/mm. The lbf/ft factor is 12 times the lbf/in factor, and kip/ft
    ''' is lbf/ft divided by 1000.
    ''' </summary>
    Public Shared ReadOnly lbf_inch As MeasurementUnit(Of Lineload) = New MeasurementUnit(Of Lineload)("lbf/in", "Pounds pro inch", 5.71014716277)
    Public Shared ReadOnly lbf_ft As MeasurementUnit(Of Lineload) = New MeasurementUnit(Of Lineload)("lbf/ft", "Pounds pro feet", 68.52176595324)
    Public Shared ReadOnly kip_ft As MeasurementUnit(Of Lineload) = New MeasurementUnit(Of Lineload)("kip/ft", "Kilopounds per feet", 0.06852176595324001)

    ''' <summary>
    ''' The format is chosen by exact display name, so the names in the cases must match the
    ''' unit names character for character. N/mm and N/cm round to whole numbers, so 0.4 N/mm
    ''' shows as "0 N/mm". Units without a case use default Double formatting.
    ''' </summary>
    Public Overrides Function ToString(ByVal unit As MeasurementUnit(Of Lineload), ByVal showUnitSymbol As Boolean) As String
        ' Both branches pick the same numeric format for each unit and differ only in the space
        ' and symbol. String.Format gets no format provider here, so the current culture decides
        ' the decimal separator.
        If showUnitSymbol Then
            ' Lookup uses unit.Name rather than the field reference, so a separately created unit
            ' that carries the same name gets the same format.
            Select Case unit.Name
                Case "Newton pro Millimeter"
                    Return String.Format("{0:f0} {1}", Me(unit), unit.Symbol)
                Case "Newton pro Zentimeter"
                    Return String.Format("{0:f0} {1}", Me(unit), unit.Symbol)
                Case "Newton pro Meter"
                    ' The pattern "0.###" keeps at most three decimals and drops trailing zeros.
                    ' For example, 1 N/mm in lbf/in is 5.71014716277 and shows as "5.71 lbf/in".
                    Return String.Format("{0:0.###} {1}", Me(unit), unit.Symbol)
                Case "Kilonewton pro Millimeter"
                    Return String.Format("{0:0.###} {1}", Me(unit), unit.Symbol)
                Case "Kilonewton pro Zentimeter"
                    ' With two decimals, 1 N/mm is 0.01 kN/cm and shows as "0.01 kN/cm".
                    Return String.Format("{0:0.##} {1}", Me(unit), unit.Symbol)
                Case "Kilonewton pro Meter"
                    ' One decimal only, so 2.54 kN/m shows as "2.5 kN/m".
                    Return String.Format("{0:0.#} {1}", Me(unit), unit.Symbol)
                Case "Meganewton pro Zentimeter"
                    ' Five decimals are kept because values in this unit are tiny. For example, 1
                    ' N/mm is 0.00001 MN/cm.
                    Return String.Format("{0:0.#####} {1}", Me(unit), unit.Symbol)
                Case "Meganewton pro Meter"
                    Return String.Format("{0:0.###} {1}", Me(unit), unit.Symbol)
                Case "Pounds pro inch"
                    Return String.Format("{0:0.###} {1}", Me(unit), unit.Symbol)
                Case "Pounds pro feet"
                    Return String.Format("{0:0.###} {1}", Me(unit), unit.Symbol)
                Case "Kilopounds per feet"
                    Return String.Format("{0:0.###} {1}", Me(unit), unit.Symbol)
                Case Else
                    ' With no format string, the Double is printed in its default form, so it can
                    ' show many digits or exponent notation.
                    Return String.Format("{0} {1}", Me(unit), unit.Symbol)
            End Select
        Else
            ' This Select mirrors the one above case for case. A format change in one branch needs
            ' the same change here, or the value's digits will depend on whether the symbol is
            ' shown.
            Select Case unit.Name
                Case "Newton pro Millimeter"
                    Return String.Format("{0:f0}", Me(unit))
                Case "Newton pro Zentimeter"
                    Return String.Format("{0:f0}", Me(unit))
                Case "Newton pro Meter"
                    Return String.Format("{0:0.###}", Me(unit))
                Case "Kilonewton pro Millimeter"
                    Return String.Format("{0:0.###}", Me(unit))
                Case "Kilonewton pro Zentimeter"
                    Return String.Format("{0:0.##}", Me(unit))
                Case "Kilonewton pro Meter"
                    Return String.Format("{0:0.#}", Me(unit))
                Case "Meganewton pro Zentimeter"
                    Return String.Format("{0:0.#####}", Me(unit))
                Case "Meganewton pro Meter"
                    Return String.Format("{0:0.###}", Me(unit))
                Case "Pounds pro inch"
                    Return String.Format("{0:0.###}", Me(unit))
                Case "Pounds pro feet"
                    Return String.Format("{0:0.###}", Me(unit))
                Case "Kilopounds per feet"
                    Return String.Format("{0:0.###}", Me(unit))
                Case Else
                    Return String.Format("{0}", Me(unit))
            End Select
        End If
    End Function

End Class
