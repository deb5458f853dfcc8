''' <summary>
''' Volume quantity stored in cubic metres. Factors are units per m³, the cubes of the length
''' factors, e.g. cm³ = 100³.
''' </summary>
<Serializable>
Public Class Volume
    Inherits MeasurementBase(Of Volume, MeasurementUnit(Of Volume))

    Public Shared ReadOnly m3 As MeasurementUnit(Of Volume) = New MeasurementUnit(Of Volume)("m³", "Kubikmeter", 1)
    Public Shared ReadOnly dm3 As MeasurementUnit(Of Volume) = New MeasurementUnit(Of Volume)("dm³", "Kubikdezimeter", 1000)
    ''' <summary>
    ''' Litre shares the dm³ factor, so both report the same number for any volume, e.g. 0.5 m³
    ''' gives 500.
    ''' </summary>
    Public Shared ReadOnly l As MeasurementUnit(Of Volume) = New MeasurementUnit(Of Volume)("l", "Liter", 1000)
    Public Shared ReadOnly cm3 As MeasurementUnit(Of Volume) = New MeasurementUnit(Of Volume)("cm³", "Kubikzentimeter", 1000000)
    Public Shared ReadOnly mm3 As MeasurementUnit(Of Volume) = New MeasurementUnit(Of Volume)("mm³", "Kubikmillimeter", 1000000000)
    Public Shared ReadOnly km3 As MeasurementUnit(Of Volume) = New MeasurementUnit(Of Volume)("km³", "Kubikkilometer", 1 / 1000 / 1000 / 1000)
End Class
