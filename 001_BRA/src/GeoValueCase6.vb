''' <summary>
''' Stores the dimension values sketched in the diagram below and derives four IGeoValue values from
''' them. The heights h to h6, the depth d, hh, the widths k to k5 and b are stored as given. aB,
''' li0, AlfaLot and y0 are computed on each read, so they always follow the latest stored values.
''' GetXML writes the base class fragment and then every stored value inside one &lt;Values&gt;
''' element. Load first lets the base class read its part, then reads the same element names back
''' from that element.
''' </summary>
<Serializable()>
Public Class GeoValueCase6
    Inherits GeoValueBase
    Implements IGeoValue

#Region " Public Properties "
    '       0.0
    ' ------------------------------------------------------------- 
    '                    h
    '  0 -----------------------------|
    '  |  k1    |      k2       |  k3 |
    '       hh            |
    '       b0
    '       li0               
    '          -d
    ' - - - - - - - - - - - - - - - - - - 
    '

    Public Property h() As Double Implements IGeoValue.h
        Get
            Return _h
        End Get
        Set(ByVal Value As Double)
            _h = Value
        End Set
    End Property
    ''' <summary>
    ''' h, h0 to h6, hh and k2 to k5 are only stored and serialized; no derived property in this
    ''' class reads them.
    ''' </summary>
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
    Public Property h1() As Double
        Get
            Return _h1
        End Get
        Set(ByVal Value As Double)
            _h1 = Value
        End Set
    End Property
    Private _h1 As Double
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
    Private _h4 As Double
    Public Property h5() As Double
        Get
            Return _h5
        End Get
        Set(ByVal Value As Double)
            _h5 = Value
        End Set
    End Property
    Private _h5 As Double
    Public Property h6() As Double
        Get
            Return _h6
        End Get
        Set(ByVal Value As Double)
            _h6 = Value
        End Set
    End Property
    Private _h6 As Double

    Public Property d() As Double Implements IGeoValue.d
        Get
            Return _d
        End Get
        Set(ByVal Value As Double)
            _d = Value
        End Set
    End Property
    ''' <summary>
    ''' d enters y0 with its sign flipped.
    ''' </summary>
    Private _d As Double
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
    Public Property k3() As Double
        Get
            Return _k3
        End Get
        Set(ByVal Value As Double)
            _k3 = Value
        End Set
    End Property
    Private _k3 As Double
    Public Property k() As Double Implements IGeoValue.k
        Get
            Return _k
        End Get
        Set(ByVal Value As Double)
            _k = Value
        End Set
    End Property
    ''' <summary>
    ''' k enters li0 as half its value.
    ''' </summary>
    Private _k As Double
    Public Property k1() As Double
        Get
            Return _k1
        End Get
        Set(ByVal Value As Double)
            _k1 = Value
        End Set
    End Property
    ''' <summary>
    ''' k1 and b together form aB.
    ''' </summary>
    Private _k1 As Double
    Public Property b() As Double
        Get
            Return _b
        End Get
        Set(ByVal Value As Double)
            _b = Value
        End Set
    End Property
    Private _b As Double

    Public Property k4() As Double
        Get
            Return _k4
        End Get
        Set(ByVal Value As Double)
            _k4 = Value
        End Set
    End Property
    Private _k4 As Double

    Public Property k5() As Double
        Get
            Return _k5
        End Get
        Set(ByVal Value As Double)
            _k5 = Value
        End Set
    End Property
    Private _k5 As Double

    '' -------------------------------------------------
    '' Funktion fügt Werte auf X-Achse zusammen,
    '' Ergebnis mu negativ sein (Akt e-Werte müssen also auf der negativen       Seite sein)
    Public ReadOnly Property aB() As Double Implements IGeoValue.aB
        Get
            ' For example, b = -2.0 and k1 = -0.5 give aB = -2.5.
            Return _b + _k1
        End Get
    End Property

    Public ReadOnly Property li0 As Double Implements IGeoValue.li0
        Get
            ' Goes through the aB property: with aB = -2.5 and k = 1.0, li0 = -2.0, the middle of
            ' the width k measured from aB.
            Return (aB + k / 2)
        End Get
    End Property

    Public ReadOnly Property AlfaLot As Double Implements IGeoValue.AlfaLot
        Get
            ' Unlike GeoValueCase9, which derives it from h4 and the widths, this case always
            ' returns 0.
            Return 0.0
        End Get
    End Property

    ' Dy Wert aus Krjz
    ' Für gestützte Wand je nach Grundwasser in Geo
    Public ReadOnly Property y0 As Double Implements IGeoValue.y0
        Get
            ' d = 3.0 gives y0 = -3.0, so a positive depth yields a level below 0.0.
            Return -_d
        End Get
    End Property 'y0

    Public Overrides Function GetXML() As String
        ' Element names are the field names without the underscore, which is what Load looks up;
        ' numbers use the current culture's ToString.
        Return "<Values>" _
                & MyBase.GetXML _
                & "<h value=" & Chr(34) & _h.ToString & Chr(34) & " />" _
                & "<h0 value=" & Chr(34) & _h0.ToString & Chr(34) & " />" _
                & "<h1 value=" & Chr(34) & _h1.ToString & Chr(34) & " />" _
                & "<h2 value=" & Chr(34) & _h2.ToString & Chr(34) & " />" _
                & "<h3 value=" & Chr(34) & _h3.ToString & Chr(34) & " />" _
                & "<h4 value=" & Chr(34) & _h4.ToString & Chr(34) & " />" _
                & "<h5 value=" & Chr(34) & _h5.ToString & Chr(34) & " />" _
                & "<h6 value=" & Chr(34) & _h6.ToString & Chr(34) & " />" _
                & "<d value=" & Chr(34) & _d.ToString & Chr(34) & " />" _
                & "<hh value=" & Chr(34) & _hh.ToString & Chr(34) & " />" _
                & "<k2 value=" & Chr(34) & _k2.ToString & Chr(34) & " />" _
                & "<k3 value=" & Chr(34) & _k3.ToString & Chr(34) & " />" _
                & "<k value=" & Chr(34) & _k.ToString & Chr(34) & " />" _
                & "<k1 value=" & Chr(34) & _k1.ToString & Chr(34) & " />" _
                & "<b value=" & Chr(34) & _b.ToString & Chr(34) & " />" _
                & "<k4 value=" & Chr(34) & _k4.ToString & Chr(34) & " />" _
                & "<k5 value=" & Chr(34) & _k5.ToString & Chr(34) & " />" _
                & "</Values>"
    End Function

    Public Overrides Sub Load(ByRef XmlNode As Xml.XmlNode)
        If XmlNode IsNot Nothing Then
            ' Base values are read from the same <Values> node before this class's own elements.
            MyBase.Load(XmlNode)
            ' Each value has "0" passed as its default; the node must be the <Values> element that
            ' GetXML wrote.
            _h = SellaVia.Data.DataElement.GetAttributes(XmlNode.SelectSingleNode("h"), "value", "0")
            _h0 = SellaVia.Data.DataElement.GetAttributes(XmlNode.SelectSingleNode("h0"), "value", "0")
            _h1 = SellaVia.Data.DataElement.GetAttributes(XmlNode.SelectSingleNode("h1"), "value", "0")
            _h2 = SellaVia.Data.DataElement.GetAttributes(XmlNode.SelectSingleNode("h2"), "value", "0")
            _h3 = SellaVia.Data.DataElement.GetAttributes(XmlNode.SelectSingleNode("h3"), "value", "0")
            _h4 = SellaVia.Data.DataElement.GetAttributes(XmlNode.SelectSingleNode("h4"), "value", "0")
            _h5 = SellaVia.Data.DataElement.GetAttributes(XmlNode.SelectSingleNode("h5"), "value", "0")
            _h6 = SellaVia.Data.DataElement.GetAttributes(XmlNode.SelectSingleNode("h6"), "value", "0")
            _d = SellaVia.Data.DataElement.GetAttributes(XmlNode.SelectSingleNode("d"), "value", "0")
            _hh = SellaVia.Data.DataElement.GetAttributes(XmlNode.SelectSingleNode("hh"), "value", "0")
            _k2 = SellaVia.Data.DataElement.GetAttributes(XmlNode.SelectSingleNode("k2"), "value", "0")
            _k3 = SellaVia.Data.DataElement.GetAttributes(XmlNode.SelectSingleNode("k3"), "value", "0")
            _k = SellaVia.Data.DataElement.GetAttributes(XmlNode.SelectSingleNode("k"), "value", "0")
            _k1 = SellaVia.Data.DataElement.GetAttributes(XmlNode.SelectSingleNode("k1"), "value", "0")
            _b = SellaVia.Data.DataElement.GetAttributes(XmlNode.SelectSingleNode("b"), "value", "0")
            _k4 = SellaVia.Data.DataElement.GetAttributes(XmlNode.SelectSingleNode("k4"), "value", "0")
            _k5 = SellaVia.Data.DataElement.GetAttributes(XmlNode.SelectSingleNode("k5"), "value", "0")
        End If
    End Sub
#End Region 'Procedures 
End Class
