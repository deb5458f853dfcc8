''' <summary>
''' A unit of the quantity T, e.g. New MeasurementUnit(Of Linear)("cm", "Zentimeter", 100): the
''' factor is how many of this unit make one base unit.
''' </summary>
<Serializable()>
Public Class MeasurementUnit(Of T)
    Inherits MeasurementUnit

#Region "Constructor"

    Public Sub New(symbol As String, localName As String, factor As Double)
        MyBase.New(symbol, localName, factor)
    End Sub

    Public Sub New(symbol As String, localName As String, factor As Double, offset As Double)
        MyBase.New(symbol, localName, factor, offset)
    End Sub

#End Region

End Class
