''' <summary>
''' Holds one Boolean switch, True on a new object, and moves it to and from a small XML fragment;
''' GetXML writes the same element and attribute names that Load reads back, so the two methods must
''' change together.
''' </summary>
<System.Serializable>
Public Class Data_FlowerBoxLoad

#Region "Variables"

    Private _FlowerBox As Boolean

#End Region

#Region "Properties"

    Property FlowerBox() As Boolean
        Get
            Return _FlowerBox
        End Get
        Set(ByVal Value As Boolean)
            _FlowerBox = Value
        End Set
    End Property

#End Region

    Public Sub New()
        _FlowerBox = True
    End Sub

#Region "Functions"

    Function GetXML() As String
        GetXML = "<FlowerBoxLoad>" _
            & "<FlowerBox value=" & Chr(34) & _FlowerBox.ToString & Chr(34) & " />" _
            & "</FlowerBoxLoad>"
    End Function

    Sub Load(ByRef XmlNode As System.Xml.XmlNode)
        If XmlNode Is Nothing = False Then
            ' A Nothing node leaves the field as it is; the last argument, "True", matches the
            ' constructor default.
            _FlowerBox = SellaVia.Data.DataElement.GetAttributes(XmlNode.SelectSingleNode("FlowerBox"), "value", True.ToString)
        End If
    End Sub

#End Region

End Class
