<Serializable>
Public Class Distributedload
    Inherits MeasurementBase(Of Distributedload, MeasurementUnit(Of Distributedload))

    ''' <summary>
    ''' The base unit is kN/m² (factor 1), and factors are units per kN/m², so 1.5 kN/m² reads as
    ''' 1500 N/m² or 0.0015 N/mm².
    ''' </summary>
    Public Shared ReadOnly N_m2 As MeasurementUnit(Of Distributedload) = New MeasurementUnit(Of Distributedload)("N/m²", "Newton pro Quadratmeter", 1000)
    Public Shared ReadOnly kN_m2 As MeasurementUnit(Of Distributedload) = New MeasurementUnit(Of Distributedload)("kN/m²", "Kilonewton pro Quadratmeter", 1)
    Public Shared ReadOnly kN_cm2 As MeasurementUnit(Of Distributedload) = New MeasurementUnit(Of Distributedload)("kN/cm²", "Kilonewton pro Quadratzentimeter", 1 / 10000)
    Public Shared ReadOnly N_mm2 As MeasurementUnit(Of Distributedload) = New MeasurementUnit(Of Distributedload)("N/mm²", "Newton pro Quadratmillimeter", 1 / 1000)
End Class
