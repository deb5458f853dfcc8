''' <summary>
''' Defines torsional stiffness as a serializable measurement type whose units are shared read-only
''' fields, each built from a symbol, a description and a number, with kNm/rad/m taking 1.
''' </summary>
<Serializable()>
Public Class TorsionalStiffness
    Inherits MeasurementBase(Of TorsionalStiffness, MeasurementUnit(Of TorsionalStiffness))
    Public Shared ReadOnly kNm_rad_m As MeasurementUnit(Of TorsionalStiffness) = New MeasurementUnit(Of TorsionalStiffness)("kNm/rad/m", "Kilonewtonmeter pro RAD pro Meter", 1)
    Public Shared ReadOnly kipft_rad_ft As MeasurementUnit(Of TorsionalStiffness) = New MeasurementUnit(Of TorsionalStiffness)("kipft/rad/ft", "Kilopoundfeet pro RAD pro Feed", 0.22480892365533914)
    ''' <summary>
    ''' This number equals the kipft/rad/ft one times π/180 (0.22480892… × 0.01745329… ≈
    ''' 0.00392366), matching degrees against radians.
    ''' </summary>
    Public Shared ReadOnly kipft_deg_ft As MeasurementUnit(Of TorsionalStiffness) = New MeasurementUnit(Of TorsionalStiffness)("kipft/deg/ft", "Kilopoundfeet pro DEG pro Feed", 0.0039236559056502335)
End Class
