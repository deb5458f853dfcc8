''' <summary>
''' Enumerations that select the load direction and the design examination variant.
''' </summary>
<Serializable()>
Public Enum LoadDirection
    Horizontal = 0
    Vertical = 1
End Enum

Public Enum eTypeDesignExamination
    BRA_2005 = 0
    BRA_2002 = 1
End Enum
