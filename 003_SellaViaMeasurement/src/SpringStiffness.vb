''' <summary>
''' Stiffness quantity whose base unit is kN/m/m (factor 1), with one imperial unit given as a fixed
''' count per base unit.
''' </summary>
<Serializable>
Public Class SpringStiffness
    Inherits MeasurementBase(Of SpringStiffness, MeasurementUnit(Of SpringStiffness))

    Public Shared ReadOnly kN_m_m As MeasurementUnit(Of SpringStiffness) = New MeasurementUnit(Of SpringStiffness)("kN/m/m", "Kilonewton pro Meter pro Meter", 1)
    Public Shared ReadOnly kip_ft_ft As MeasurementUnit(Of SpringStiffness) = New MeasurementUnit(Of SpringStiffness)("kip/ft/ft", "Kilopounds per Feed per Feed", 0.020885432426708917)
End Class
