''' <summary>
''' Mass quantity stored in kilograms, where each factor is units per kilogram, so 2 kg gives 2000 g
''' and 0.002 t.
''' </summary>
<Serializable>
Public Class Mass
    Inherits MeasurementBase(Of Mass, MeasurementUnit(Of Mass))

    Public Shared ReadOnly kg As MeasurementUnit(Of Mass) = New MeasurementUnit(Of Mass)("kg", "Kilogramm", 1)
    Public Shared ReadOnly g As MeasurementUnit(Of Mass) = New MeasurementUnit(Of Mass)("g", "Gramm", 1000)
    Public Shared ReadOnly t As MeasurementUnit(Of Mass) = New MeasurementUnit(Of Mass)("t", "Tonne", 1 / 1000)
End Class
