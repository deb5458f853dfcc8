''' <summary>
''' Moment quantity whose base unit is the newton-millimetre. Each factor is how many of that unit
''' make one Nmm, so Nm has 1/1000 and 5000 Nmm reads as 5 Nm. Imperial units hold precomputed
''' factors, and each kip factor equals the matching lbf factor divided by 1000. ToString chooses a
''' number format by unit name.
''' </summary>
<Serializable>
Public Class PointMoment
    Inherits MeasurementBase(Of PointMoment, MeasurementUnit(Of PointMoment))

    Public Shared ReadOnly Nmm As MeasurementUnit(Of PointMoment) = New MeasurementUnit(Of PointMoment)("Nmm", "NewtonMillimeter", 1)
    Public Shared ReadOnly Ncm As MeasurementUnit(Of PointMoment) = New MeasurementUnit(Of PointMoment)("Ncm", "NewtonZentimeter", 1 / 10)
    Public Shared ReadOnly Nm As MeasurementUnit(Of PointMoment) = New MeasurementUnit(Of PointMoment)("Nm", "NewtonMeter", 1 / 1000)
    ''' <summary>
    ''' Shares the factor 1/1000 with Nm, so kNmm and Nm always show the same number.
    ''' </summary>
    Public Shared ReadOnly kNmm As MeasurementUnit(Of PointMoment) = New MeasurementUnit(Of PointMoment)("kNmm", "KilonewtonMillimeter", 1 / 1000)
    Public Shared ReadOnly kNcm As MeasurementUnit(Of PointMoment) = New MeasurementUnit(Of PointMoment)("kNcm", "KilonewtonZentimeter", 1 / 10000)
    Public Shared ReadOnly kNm As MeasurementUnit(Of PointMoment) = New MeasurementUnit(Of PointMoment)("kNm", "KilonewtonMeter", 1 / 1000 / 1000)
    Public Shared ReadOnly MNcm As MeasurementUnit(Of PointMoment) = New MeasurementUnit(Of PointMoment)("MNcm", "MeganewtonZentimeter", 1 / 10000000)
    Public Shared ReadOnly MNm As MeasurementUnit(Of PointMoment) = New MeasurementUnit(Of PointMoment)("MNm", "MeganewtonMeter", 1 / 1000 / 1000 / 1000)

    Public Shared ReadOnly lbfft As MeasurementUnit(Of PointMoment) = New MeasurementUnit(Of PointMoment)("lbf ft", "Poundforce feed", 0.000737571913261543)
    Public Shared ReadOnly lbfin As MeasurementUnit(Of PointMoment) = New MeasurementUnit(Of PointMoment)("lbf in", "Poundforce inch", 0.008850746)
    Public Shared ReadOnly kipft As MeasurementUnit(Of PointMoment) = New MeasurementUnit(Of PointMoment)("kip ft", "Kilopoundforce feed", 7.37571913261543E-07)
    Public Shared ReadOnly kipin As MeasurementUnit(Of PointMoment) = New MeasurementUnit(Of PointMoment)("kip in", "Kilopoundforce inch", 8.850745999999999E-06)

    ''' <summary>
    ''' Units are matched by literal Name strings, so renaming a unit's local name drops it to
    ''' default double formatting. Under the current culture, KilonewtonMeter keeps up to two
    ''' decimals, NewtonMeter and Poundforce inch round to whole numbers, and Kilopoundforce inch
    ''' keeps up to three. For example, 1234567 Nmm prints as "1235 Nm" and "1.23 kNm".
    ''' </summary>
    Public Overrides Function ToString(ByVal unit As MeasurementUnit(Of PointMoment), ByVal showUnitSymbol As Boolean) As String
        If showUnitSymbol Then
            Select Case unit.Name
                Case "KilonewtonMeter"
                    Return String.Format("{0:0.##} {1}", Me(unit), unit.Symbol)
                Case "Poundforce inch"
                    Return String.Format("{0:0} {1}", Me(unit), unit.Symbol)
                Case "Kilopoundforce inch"
                    Return String.Format("{0:0.###} {1}", Me(unit), unit.Symbol)
                Case "NewtonMeter"
                    Return String.Format("{0:0} {1}", Me(unit), unit.Symbol)
                Case Else
                    Return String.Format("{0} {1}", Me(unit), unit.Symbol)
            End Select
        Else
            Select Case unit.Name
                Case "KilonewtonMeter"
                    Return String.Format("{0:0.##}", Me(unit))
                Case "Poundforce inch"
                    Return String.Format("{0:0}", Me(unit))
                Case "Kilopoundforce inch"
                    Return String.Format("{0:0.###}", Me(unit))
                Case "NewtonMeter"
                    Return String.Format("{0:0}", Me(unit))
                Case Else
                    Return String.Format("{0}", Me(unit))
            End Select
        End If
    End Function

End Class
