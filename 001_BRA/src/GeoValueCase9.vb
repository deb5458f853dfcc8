''' <summary>
''' Stores the dimension values of the diagram below and derives the IGeoValue values from them,
''' including a non-zero AlfaLot. h is not stored: it is read as h2 + h3 and assignments to it are
''' dropped, so GetXML never writes it and Load never reads it. aB and li0 depend only on k, y0
''' equals h0, d is fixed at 0, and AlfaLot combines h4 with the sum of k2, k1 and k. GetXML and
''' Load handle the base fragment and the eight stored values inside one &lt;Values&gt; element.
''' </summary>
<Serializable()>
Public Class GeoValueCase9
    Inherits GeoValueBase
    Implements IGeoValue

#Region " Public Properties "
    ' - - - - - - - - - - - - - - - - - - 
    '  0.0
    ' ------------------------------------------------------------- 
    '     h3 | h2       h4
    '  0 ----|---------------------|
    '   |            ko2         |   k
    '        hh0   hh1 |
    '             b0
    '       hr              li0
    '

    Public Property h() As Double Implements IGeoValue.h
        Get
            ' For example, h2 = 1.0 and h3 = 0.5 give h = 1.5; to change h, set h2 or h3.
            Return _h2 + _h3
        End Get
        Set(ByVal Value As Double)

        End Set
    End Property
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

    Public Property k1() As Double
        Get
            Return _k1
        End Get
        Set(ByVal Value As Double)
            _k1 = Value
        End Set
    End Property
    Private _k1 As Double
    Public Property k() As Double Implements IGeoValue.k
        Get
            Return _k
        End Get
        Set(ByVal Value As Double)
            _k = Value
        End Set
    End Property
    Private _k As Double

    Public ReadOnly Property AlfaLot As Double Implements IGeoValue.AlfaLot
        Get
            ' The ratio h4 / (k2 + k1 + k) is multiplied by 180/π and subtracted from 90. For
            ' example, h4 = 1.0 with a width sum of 2.0 gives 0.5 · 57.2958 ≈ 28.65, so AlfaLot ≈
            ' 61.35. A width sum of 0 raises no error in Double arithmetic; it gives an infinite
            ' result, or NaN when h4 is also 0.
            Return 90 - _h4 / (_k2 + _k1 + _k) * 180 / Math.PI
        End Get
    End Property

    Public ReadOnly Property aB() As Double Implements IGeoValue.aB
        Get
            ' The negative of k, so k = 4.0 gives aB = -4.0.
            Return -_k
        End Get
    End Property

    Public Property d As Double Implements IGeoValue.d
        Get
            ' Constant 0, and assignments are dropped.
            Return 0
        End Get
        Set(value As Double)

        End Set
    End Property

    Public ReadOnly Property li0 As Double Implements IGeoValue.li0
        Get
            ' With aB = -k this is always -k / 2, so k = 4.0 gives li0 = -2.0.
            Return aB + k / 2
        End Get
    End Property

    ' Dy Wert aus Krjz
    ' Für gestützte Wand je nach Grundwasser in Geo
    Public ReadOnly Property y0 As Double Implements IGeoValue.y0
        Get
            ' y0 equals h0 directly.
            Return _h0
        End Get
    End Property 'y0

    Public Overrides Function GetXML() As String
        ' No h element is written, because h is derived from h2 and h3.
        Return "<Values>" _
             & MyBase.GetXML _
             & "<h0 value=" & Chr(34) & _h0.ToString & Chr(34) & " />" _
             & "<h2 value=" & Chr(34) & _h2.ToString & Chr(34) & " />" _
             & "<h3 value=" & Chr(34) & _h3.ToString & Chr(34) & " />" _
             & "<h4 value=" & Chr(34) & _h4.ToString & Chr(34) & " />" _
             & "<hh value=" & Chr(34) & _hh.ToString & Chr(34) & " />" _
             & "<k2 value=" & Chr(34) & _k2.ToString & Chr(34) & " />" _
             & "<k1 value=" & Chr(34) & _k1.ToString & Chr(34) & " />" _
             & "<k value=" & Chr(34) & _k.ToString & Chr(34) & " />" _
         & "</Values>"
    End Function

    Public Overrides Sub Load(ByRef XmlNode As Xml.XmlNode)
        If XmlNode IsNot Nothing Then
            ' The base class reads its part first; h is not loaded because its getter recomputes
            ' it from h2 and h3.
            MyBase.Load(XmlNode)
            _h0 = SellaVia.Data.DataElement.GetAttributes(XmlNode.SelectSingleNode("h0"), "value", "0")
            _h2 = SellaVia.Data.DataElement.GetAttributes(XmlNode.SelectSingleNode("h2"), "value", "0")
            _h3 = SellaVia.Data.DataElement.GetAttributes(XmlNode.SelectSingleNode("h3"), "value", "0")
            _h4 = SellaVia.Data.DataElement.GetAttributes(XmlNode.SelectSingleNode("h4"), "value", "0")
            _hh = SellaVia.Data.DataElement.GetAttributes(XmlNode.SelectSingleNode("hh"), "value", "0")
            _k2 = SellaVia.Data.DataElement.GetAttributes(XmlNode.SelectSingleNode("k2"), "value", "0")
            _k1 = SellaVia.Data.DataElement.GetAttributes(XmlNode.SelectSingleNode("k1"), "value", "0")
            _k = SellaVia.Data.DataElement.GetAttributes(XmlNode.SelectSingleNode("k"), "value", "0")

        End If
    End Sub
#End Region 'Procedures 
End Class
