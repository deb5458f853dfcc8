''' <summary>
''' Declares a cloning contract whose single method returns the copy typed as Object.
''' </summary>
Public Interface ICloneable
    Function Clone() As Object
End Interface
