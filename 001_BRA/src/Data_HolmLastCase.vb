''' <summary>
''' Stores one choice from eHolmLastCase, cat2 on a new object, and round-trips it through XML:
''' GetXML writes the enum member's name, such as "cat2", and Load parses that name back without
''' regard to case.
''' </summary>
<System.Serializable>
Public Class Data_HolmLastCase

#Region "Enumerations"

    Enum eHolmLastCase
        cat1
        cat2
        cat3
        noload
    End Enum

#End Region

#Region "Variables"

    Private _LoadCase As eHolmLastCase

#End Region

#Region "Properties"

    Property LoadCase() As eHolmLastCase
        Get
            Return _LoadCase
        End Get
        Set(ByVal Value As eHolmLastCase)
            _LoadCase = Value
        End Set
    End Property

#End Region

    Public Sub New()
        _LoadCase = eHolmLastCase.cat2
    End Sub

#Region "Functions"

    Function GetXML() As String
        GetXML = "<HolmLastCase>" _
            & "<LoadCase value=" & Chr(34) & _LoadCase.ToString & Chr(34) & " />" _
            & "</HolmLastCase>"
    End Function

    Sub Load(ByRef XmlNode As System.Xml.XmlNode)
        If XmlNode Is Nothing = False Then
            ' Load expects the HolmLastCase element itself, since LoadCase is selected as its
            ' direct child; a Nothing node keeps the current value.
            _LoadCase = [Enum].Parse(GetType(eHolmLastCase), SellaVia.Data.DataElement.GetAttributes(XmlNode.SelectSingleNode("LoadCase"), "value", eHolmLastCase.cat2), True)
        End If
    End Sub

#End Region

End Class
