''' <summary>
''' Stores a reinforcement material, normal or stainless, and a Cnom value, defaulting to normal and
''' 25, and converts them to and from XML under a Reinforcement element. GetXML writes the enum name
''' and the number's text; Load reads the Mat and Cnom children of the node it receives.
''' </summary>
<System.Serializable>
Public Class Data_Reinforcement

#Region "Enumerations"

    Enum eReinforcement
        normal
        stainless
    End Enum

#End Region

#Region "Variables"

    Private _Mat As eReinforcement
    Private _Cnom As Double

#End Region

#Region "Properties"

    Property Mat() As eReinforcement
        Get
            Return _Mat
        End Get
        Set(ByVal Value As eReinforcement)
            _Mat = Value
        End Set
    End Property

    Property Cnom() As Double
        Get
            Return _Cnom
        End Get
        Set(ByVal Value As Double)
            _Cnom = Value
        End Set
    End Property

#End Region

    Public Sub New()
        _Mat = eReinforcement.normal
        _Cnom = 25
    End Sub

#Region "Functions"

    Function GetXML() As String
        GetXML = "<Reinforcement>" _
            & "<Mat value=" & Chr(34) & _Mat.ToString & Chr(34) & " />" _
            & "<Cnom value=" & Chr(34) & _Cnom.ToString & Chr(34) & " />" _
            & "</Reinforcement>"
    End Function

    Sub Load(ByRef XmlNode As System.Xml.XmlNode)
        If XmlNode Is Nothing = False Then
            ' Enum.Parse with ignoreCase True turns "stainless" or "Stainless" into
            ' eReinforcement.stainless; the values passed for Mat and Cnom match the constructor.
            _Mat = [Enum].Parse(GetType(eReinforcement), SellaVia.Data.DataElement.GetAttributes(XmlNode.SelectSingleNode("Mat"), "value", eReinforcement.normal), True)
            _Cnom = SellaVia.Data.DataElement.GetAttributes(XmlNode.SelectSingleNode("Cnom"), "value", "25")
        End If
    End Sub

#End Region

End Class
