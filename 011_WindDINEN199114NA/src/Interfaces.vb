''' <summary>
''' Declares two lookup contracts: ICpeValue returns two Doubles for a row and region string, and
''' IqValue returns one Double for a row and h.
''' </summary>
Public Interface ICpeValue
    Function GetCpe1(ByVal row As Integer, ByVal region As String) As Double
    Function GetCpe10(ByVal row As Integer, ByVal region As String) As Double
End Interface

Public Interface IqValue
    Function GetqValue(ByVal row As Integer, ByVal h As Double) As Double
End Interface
