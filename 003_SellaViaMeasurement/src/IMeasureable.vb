''' <summary>
''' Lets a quantity be read or written as a Double through a default property indexed by unit
''' string.
''' </summary>
Public Interface IMeasureable
    Default Property Value(unit As String) As Double

End Interface
