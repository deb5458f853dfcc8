''' <summary>
''' Interfacedefinition für das Darstellungsprogramm der BRA
''' </summary>
Public Interface IBRAGraphic
    ''' <summary>
    ''' NewCase must run before Modify; until then, Modify draws nothing.
    ''' </summary>
    Sub NewCase(ByVal GeoCase As Integer, ByVal DataElement As Data_Element)
    Sub Modify()
End Interface
