''' <summary>
''' Second-moment-of-area quantity stored in m^4. Each smaller unit's factor is its length factor
''' raised to the fourth power, e.g. cm4 = 100^4 = 100000000.
''' </summary>
<Serializable>
Public Class Inertia
    Inherits MeasurementBase(Of Inertia, MeasurementUnit(Of Inertia))

    Public Shared ReadOnly m4 As MeasurementUnit(Of Inertia) = New MeasurementUnit(Of Inertia)("m4", "m^4", 1)
    Public Shared ReadOnly dm4 As MeasurementUnit(Of Inertia) = New MeasurementUnit(Of Inertia)("dm4", "dm^4", 10000)
    Public Shared ReadOnly cm4 As MeasurementUnit(Of Inertia) = New MeasurementUnit(Of Inertia)("cm4", "cm^4", 100000000)
    Public Shared ReadOnly mm4 As MeasurementUnit(Of Inertia) = New MeasurementUnit(Of Inertia)("mm4", "mm^4", 1000000000000)
End Class
