''' <summary>
''' Holds balustrade load inputs: a load value, lever arms and lateral distances for the vertical
''' and horizontal actions, and a flag for an automatic lateral distance. GetXML writes each field
''' as a child element of Balustrade with a value attribute, and Load reads the same six names from
''' the children of the node it receives, so the names in both methods must stay paired. On a new
''' object every Double is 0 and liZvAuto is True, the same values Load passes for each element.
''' </summary>
<System.Serializable>
Public Class Data_LoadBalustrade

#Region "Variables"

    Private _qh As Double           'live load [kN/m]
    Private _Zv As Double           'lever arm for the vertical load [m]
    Private _liZv As Double         'lateral distance from landing leg for the vertical load [m]
    Private _liZvAuto As Boolean    'lateral distance from landing leg for the vertical load, is calculated automatically
    Private _Zh As Double           'lever arm for the horizontal f* power [m]
    Private _liZh As Double         'lateral distance from landing leg for the horizontal f* power [m]

#End Region

#Region "Properties"

    Property qh() As Double
        Get
            Return _qh
        End Get
        Set(ByVal Value As Double)
            _qh = Value
        End Set
    End Property

    Property Zv() As Double
        Get
            Return _Zv
        End Get
        Set(ByVal Value As Double)
            _Zv = Value
        End Set
    End Property

    Property liZv() As Double
        Get
            Return _liZv
        End Get
        Set(ByVal Value As Double)
            _liZv = Value
        End Set
    End Property

    Property liZvAuto() As Boolean
        Get
            Return _liZvAuto
        End Get
        Set(ByVal Value As Boolean)
            _liZvAuto = Value
        End Set
    End Property

    Property Zh() As Double
        Get
            Return _Zh
        End Get
        Set(ByVal Value As Double)
            _Zh = Value
        End Set
    End Property

    Property liZh() As Double
        Get
            Return _liZh
        End Get
        Set(ByVal Value As Double)
            _liZh = Value
        End Set
    End Property

#End Region

    ''' <summary>
    ''' Only liZvAuto needs setting here; the Doubles already start at 0, which matches the "0"
    ''' passed in Load.
    ''' </summary>
    Public Sub New()
        _liZvAuto = True
    End Sub

#Region "Functions"

    Function GetXML() As String
        ' Double.ToString follows the current culture, so 1.5 is written as "1.5" under an English
        ' culture and as "1,5" under a German one.
        GetXML = "<Balustrade>" _
            & "<qh value=" & Chr(34) & _qh.ToString & Chr(34) & " />" _
            & "<Zv value=" & Chr(34) & _Zv.ToString & Chr(34) & " />" _
            & "<liZv value=" & Chr(34) & _liZv.ToString & Chr(34) & " />" _
            & "<liZvAuto value=" & Chr(34) & _liZvAuto.ToString & Chr(34) & " />" _
            & "<Zh value=" & Chr(34) & _Zh.ToString & Chr(34) & " />" _
            & "<liZh value=" & Chr(34) & _liZh.ToString & Chr(34) & " />" _
            & "</Balustrade>"
    End Function

    Sub Load(ByRef XmlNode As System.Xml.XmlNode)
        ' A Nothing node leaves all six fields unchanged.
        If XmlNode Is Nothing = False Then
            _qh = SellaVia.Data.DataElement.GetAttributes(XmlNode.SelectSingleNode("qh"), "value", "0")
            _Zv = SellaVia.Data.DataElement.GetAttributes(XmlNode.SelectSingleNode("Zv"), "value", "0")
            _liZv = SellaVia.Data.DataElement.GetAttributes(XmlNode.SelectSingleNode("liZv"), "value", "0")
            _liZvAuto = SellaVia.Data.DataElement.GetAttributes(XmlNode.SelectSingleNode("liZvAuto"), "value", True.ToString)
            _Zh = SellaVia.Data.DataElement.GetAttributes(XmlNode.SelectSingleNode("Zh"), "value", "0")
            _liZh = SellaVia.Data.DataElement.GetAttributes(XmlNode.SelectSingleNode("liZh"), "value", "0")
        End If
    End Sub

#End Region

End Class
