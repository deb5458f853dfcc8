''' <summary>
''' Stores the dimension values h, h0, h2, h3, h4, hh, k, k2 and b of the diagram below and derives
''' the IGeoValue values from them. Only b, k and h0 feed the derived values: aB equals b, li0 adds
''' half of k to it and y0 equals h0, while AlfaLot is 0 and d is fixed at 0. GetXML writes the base
''' fragment and the nine stored values inside one &lt;Values&gt; element, and Load reads them back
''' by the same names after the base class has read its part.
''' </summary>
<Serializable()>
Public Class GeoValueCase8
    Inherits GeoValueBase
    Implements IGeoValue

#Region " Public Properties "
    ' - - - - - - - - - - - - - - - - - - 
    '  0.0
    ' -------------------------------------------------------------      
    '  |h          h2        h4
    '   |                  |        h3
    '  0 ---------------------|
    '   |      k         | k2      hh
    '      hh0    hh |
    '         b
    '         li0
    '  -d=xy=0.0
    '
    Public Property h() As Double Implements IGeoValue.h
        Get
            Return _h
        End Get
        Set(ByVal Value As Double)
            _h = Value
        End Set
    End Property
    Private _h As Double
    Public Property h0() As Double
        Get
            Return _h0
        End Get
        Set(ByVal Value As Double)
            _h0 = Value
        End Set
    End Property
    Private _h0 As Double
    Public Property h2() As Double
        Get
            Return _h2
        End Get
        Set(ByVal Value As Double)
            _h2 = Value
        End Set
    End Property
    Private _h2 As Double
    Public Property h3() As Double
        Get
            Return _h3
        End Get
        Set(ByVal Value As Double)
            _h3 = Value
        End Set
    End Property
    Private _h3 As Double
    Public Property h4() As Double
        Get
            Return _h4
        End Get
        Set(ByVal Value As Double)
            _h4 = Value
        End Set
    End Property
    ''' <summary>
    ''' h, h2, h3, h4, hh and k2 are only stored and serialized; no derived property here reads
    ''' them.
    ''' </summary>
    Private _h4 As Double

    Public Property hh() As Double Implements IGeoValue.hh
        Get
            Return _hh
        End Get
        Set(ByVal Value As Double)
            _hh = Value
        End Set
    End Property
    Private _hh As Double
    Public Property k2() As Double
        Get
            Return _k2
        End Get
        Set(ByVal Value As Double)
            _k2 = Value
        End Set
    End Property
    Private _k2 As Double
    Public Property k() As Double Implements IGeoValue.k
        Get
            Return _k
        End Get
        Set(ByVal Value As Double)
            _k = Value
        End Set
    End Property
    Private _k As Double
    Public Property b() As Double
        Get
            Return _b
        End Get
        Set(ByVal Value As Double)
            _b = Value
        End Set
    End Property
    Private _b As Double

    '' -------------------------------------------------
    '' Funktion fügt Werte auf X-Achse zusammen,
    '' Ergebnis mu negativ sein (Akt e-Werte müssen also auf der negativen Seite sein)
    Public ReadOnly Property aB() As Double Implements IGeoValue.aB
        Get
            ' b alone gives aB and k2 is not added, so b = -2.0 and k2 = 0.5 still give aB = -2.0.
            Return _b
        End Get
    End Property

    Public Property d() As Double Implements IGeoValue.d
        Get
            ' Constant 0; assignments are dropped and d is not serialized.
            Return 0
        End Get
        Set(ByVal value As Double)

        End Set
    End Property

    Public ReadOnly Property li0 As Double Implements IGeoValue.li0
        Get
            ' For example, b = -2.0 and k = 0.8 give li0 = -1.6.
            Return aB + k / 2
        End Get
    End Property

    Public ReadOnly Property AlfaLot As Double Implements IGeoValue.AlfaLot
        Get
            ' Always 0 for this case, whatever the stored values.
            Return 0.0
        End Get
    End Property

    ' Dy Wert aus Krjz
    ' Für gestützte Wand je nach Grundwasser in Geo
    Public ReadOnly Property y0 As Double Implements IGeoValue.y0
        Get
            ' y0 follows h0 directly, so h0 = -1.5 gives y0 = -1.5.
            Return _h0
        End Get
    End Property 'y0

    Public Overrides Function GetXML() As String
        ' The element order matches the field order Load reads in, and there is no d element.
        Return "<Values>" _
                 & MyBase.GetXML _
                 & "<h value=" & Chr(34) & _h.ToString & Chr(34) & " />" _
                 & "<h0 value=" & Chr(34) & _h0.ToString & Chr(34) & " />" _
                 & "<h2 value=" & Chr(34) & _h2.ToString & Chr(34) & " />" _
                 & "<h3 value=" & Chr(34) & _h3.ToString & Chr(34) & " />" _
                 & "<h4 value=" & Chr(34) & _h4.ToString & Chr(34) & " />" _
                 & "<hh value=" & Chr(34) & _hh.ToString & Chr(34) & " />" _
                 & "<k2 value=" & Chr(34) & _k2.ToString & Chr(34) & " />" _
                 & "<k value=" & Chr(34) & _k.ToString & Chr(34) & " />" _
                 & "<b value=" & Chr(34) & _b.ToString & Chr(34) & " />" _
             & "</Values>"
    End Function

    Public Overrides Sub Load(ByRef XmlNode As Xml.XmlNode)
        If XmlNode IsNot Nothing Then
            ' The base class reads its part from the same node first; each of the nine values then
            ' has "0" passed as its default.
            MyBase.Load(XmlNode)
            _h = SellaVia.Data.DataElement.GetAttributes(XmlNode.SelectSingleNode("h"), "value", "0")
            _h0 = SellaVia.Data.DataElement.GetAttributes(XmlNode.SelectSingleNode("h0"), "value", "0")
            _h2 = SellaVia.Data.DataElement.GetAttributes(XmlNode.SelectSingleNode("h2"), "value", "0")
            _h3 = SellaVia.Data.DataElement.GetAttributes(XmlNode.SelectSingleNode("h3"), "value", "0")
            _h4 = SellaVia.Data.DataElement.GetAttributes(XmlNode.SelectSingleNode("h4"), "value", "0")
            _hh = SellaVia.Data.DataElement.GetAttributes(XmlNode.SelectSingleNode("hh"), "value", "0")
            _k2 = SellaVia.Data.DataElement.GetAttributes(XmlNode.SelectSingleNode("k2"), "value", "0")
            _k = SellaVia.Data.DataElement.GetAttributes(XmlNode.SelectSingleNode("k"), "value", "0")
            _b = SellaVia.Data.DataElement.GetAttributes(XmlNode.SelectSingleNode("b"), "value", "0")
        End If
    End Sub
#End Region 'Procedures 
End Class
