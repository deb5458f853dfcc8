''' <summary>
''' Force quantity stored in newtons, where each factor is units per newton, so 2500 N reads as 2.5
''' kN. The kip factor is the lbf factor divided by 1000. ToString picks a number format from the
''' unit's Name string.
''' </summary>
<Serializable>
Public Class Pointload
    Inherits MeasurementBase(Of Pointload, MeasurementUnit(Of Pointload))

    Public Shared ReadOnly N As MeasurementUnit(Of Pointload) = New MeasurementUnit(Of Pointload)("N", "Newton", 1)
    Public Shared ReadOnly kN As MeasurementUnit(Of Pointload) = New MeasurementUnit(Of Pointload)("kN", "Kilonewton", 1 / 1000)
    Public Shared ReadOnly MN As MeasurementUnit(Of Pointload) = New MeasurementUnit(Of Pointload)("MN", "Meganewton", 1 / 1000 / 1000)
    Public Shared ReadOnly lbf As MeasurementUnit(Of Pointload) = New MeasurementUnit(Of Pointload)("lbf", "Pound-force", 0.22480892365533914)
    Public Shared ReadOnly kip As MeasurementUnit(Of Pointload) = New MeasurementUnit(Of Pointload)("kip", "Kilopound", 0.00022480892365533915)

    ''' <summary>
    ''' Under the current culture, Newton and Pound-force print as whole numbers, Kilonewton with up
    ''' to two decimals, Meganewton up to five and Kilopound up to three. Any other name gets
    ''' default double formatting. For example, 1234.5 N shows as "1.23 kN" and "0.00123 MN".
    ''' Because cases compare literal names, changing a unit's local name moves it to the default
    ''' format.
    ''' </summary>
    Public Overrides Function ToString(ByVal unit As MeasurementUnit(Of Pointload), ByVal showUnitSymbol As Boolean) As String
        If showUnitSymbol Then
            Select Case unit.Name
                Case "Newton"
                    Return String.Format("{0:f0} {1}", Me(unit), unit.Symbol)
                Case "Kilonewton"
                    Return String.Format("{0:0.##} {1}", Me(unit), unit.Symbol)
                Case "Meganewton"
                    Return String.Format("{0:0.#####} {1}", Me(unit), unit.Symbol)
                Case "Pound-force"
                    Return String.Format("{0:0} {1}", Me(unit), unit.Symbol)
                Case "Kilopound"
                    Return String.Format("{0:0.###} {1}", Me(unit), unit.Symbol)

                Case Else
                    Return String.Format("{0} {1}", Me(unit), unit.Symbol)
            End Select
        Else
            Select Case unit.Name
                Case "Newton"
                    Return String.Format("{0:f0}", Me(unit))
                Case "Kilonewton"
                    Return String.Format("{0:0.##}", Me(unit))
                Case "Meganewton"
                    Return String.Format("{0:0.#####}", Me(unit))
                Case "Pound-force"
                    Return String.Format("{0:0}", Me(unit))
                Case "Kilopound"
                    Return String.Format("{0:0.###}", Me(unit))
                Case Else
                    Return String.Format("{0}", Me(unit))
            End Select
        End If
    End Function

End Class
