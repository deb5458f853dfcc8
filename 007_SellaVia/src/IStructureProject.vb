''' <summary>
''' The project header that PageFrame prints: the construction project lines BP(0..2), the
''' project number and the two address lines of the designer.
''' </summary>
Public Interface IStructureProject
    Default Property BP(ByVal Index As Integer) As String
    Property PrNr As String
    Property Adr(ByVal Index As Integer) As String
End Interface
