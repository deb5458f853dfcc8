''' <summary>
''' Angle quantity whose base unit is the degree (factor 1). Radians use π/180 per degree, so 180°
''' converts to π rad.
''' </summary>
<Serializable>
Public Class Degree
    Inherits MeasurementBase(Of Degree, MeasurementUnit(Of Degree))

    Public Shared ReadOnly DEG As MeasurementUnit(Of Degree) = New MeasurementUnit(Of Degree)("°", "Grad", 1)
    Public Shared ReadOnly RAD As MeasurementUnit(Of Degree) = New MeasurementUnit(Of Degree)("rad", "Radiant", 1 / 180 * Math.PI)
    Public Shared ReadOnly GON As MeasurementUnit(Of Degree) = New MeasurementUnit(Of Degree)("gon", "Gon", 100 / 90)
End Class
