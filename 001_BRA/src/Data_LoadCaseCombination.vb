''' <summary>
''' Keeps a single Boolean option, True on a new object, and writes it as LoadCaseCombination with
''' one HLoadAndWind child carrying a value attribute; Load reads that child from the node it is
''' given.
''' </summary>
<System.Serializable>
Public Class Data_LoadCaseCombination

#Region "Variables"

    Private _HLoadAndWind As Boolean

#End Region

#Region "Properties"

    Property HLoadAndWind() As Boolean
        Get
            Return _HLoadAndWind
        End Get
        Set(ByVal Value As Boolean)
            _HLoadAndWind = Value
        End Set
    End Property

#End Region

    Public Sub New()
        _HLoadAndWind = True
    End Sub

#Region "Functions"

    Function GetXML() As String
        GetXML = "<LoadCaseCombination>" _
            & "<HLoadAndWind value=" & Chr(34) & _HLoadAndWind.ToString & Chr(34) & " />" _
            & "</LoadCaseCombination>"
    End Function

    Sub Load(ByRef XmlNode As System.Xml.XmlNode)
        If XmlNode Is Nothing = False Then
            ' If the node is Nothing the field keeps its value; the last argument, "True", matches
            ' the constructor.
            _HLoadAndWind = SellaVia.Data.DataElement.GetAttributes(XmlNode.SelectSingleNode("HLoadAndWind"), "value", True.ToString)
        End If
    End Sub

#End Region

End Class
