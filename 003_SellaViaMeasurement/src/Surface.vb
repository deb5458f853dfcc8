''' <summary>
''' Area quantity stored in square metres, where each factor is units per m². Metric factors are
''' squares of length factors, e.g. cm² = 100² = 10000. Hectare (1/10000) and are (1/100) give the
''' fraction of each unit that one m² makes up.
''' </summary>
<Serializable>
Public Class Surface
    Inherits MeasurementBase(Of Surface, MeasurementUnit(Of Surface))

    Public Shared ReadOnly m2 As MeasurementUnit(Of Surface) = New MeasurementUnit(Of Surface)("m²", "Quadratmeter", 1)
    Public Shared ReadOnly cm2 As MeasurementUnit(Of Surface) = New MeasurementUnit(Of Surface)("cm²", "Quadratzentimeter", 10000)
    Public Shared ReadOnly mm2 As MeasurementUnit(Of Surface) = New MeasurementUnit(Of Surface)("mm²", "Quadratmillimeter", 1000000)
    Public Shared ReadOnly km2 As MeasurementUnit(Of Surface) = New MeasurementUnit(Of Surface)("km²", "Quadratkilometer", 1 / 1000000)
    Public Shared ReadOnly ha As MeasurementUnit(Of Surface) = New MeasurementUnit(Of Surface)("ha", "Hektar", 1 / 10000)
    ''' <summary>
    ''' A factor of 1/100 means 250 m² reads as 2.5 ar.
    ''' </summary>
    Public Shared ReadOnly ar As MeasurementUnit(Of Surface) = New MeasurementUnit(Of Surface)("ar", "Ar", 1 / 100)

    ''' <summary>
    ''' Converting 1 m² through FromBaseunit yields the factor itself, e.g. about 1549.9 in² or
    ''' 10.76 ft².
    ''' </summary>
    Public Shared ReadOnly inch2 As MeasurementUnit(Of Surface) = New MeasurementUnit(Of Surface)("in²", "Quadratzoll", 1549.9070055796653)
    Public Shared ReadOnly ft2 As MeasurementUnit(Of Surface) = New MeasurementUnit(Of Surface)("ft²", "Quadratfuß", 10.76392663738161)
    Public Shared ReadOnly yard2 As MeasurementUnit(Of Surface) = New MeasurementUnit(Of Surface)("yard²", "Quadratyard", 1.195991991637624)
    Public Shared ReadOnly mile2 As MeasurementUnit(Of Surface) = New MeasurementUnit(Of Surface)("mile²", "Quadratmeile", 3.861003861003861E-07)
    Public Shared ReadOnly acre2 As MeasurementUnit(Of Surface) = New MeasurementUnit(Of Surface)("acre²", "Acre", 0.0002471088267272907)
End Class
