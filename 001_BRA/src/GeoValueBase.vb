''' <summary>
''' Holds the geometric input values of several cross-section cases and round-trips them through XML
''' fragments. The abstract base stores l, lleft, lright, the span-length list and
''' DistancePressuresupport, and writes them as sibling elements with no root. Each GeoValueCase
''' class wraps the base output and its own fields in a &lt;Values&gt; element. Loading mirrors
''' this: a case's Load first runs the base Load on the same node, then reads its own child
''' elements, passing "0" as the fallback. Through IGeoValue the cases expose aB, li0, AlfaLot and
''' y0, which are recomputed from the stored fields on every read.
''' </summary>
<Serializable>
Public MustInherit Class GeoValueBase
    ''' <summary>
    ''' Written as the first top-level &lt;l&gt; element. Load finds it with the child path "l",
    ''' which matches only direct children, so the &lt;l&gt; entries nested inside SpanLenght never
    ''' compete with it.
    ''' </summary>
    Public Property l As Double
    Public Property lleft As Double
    Public Property lright As Double


    ''' <summary>
    ''' Backing list of span lengths, one Double per entry. The property hands out this same
    ''' instance, so callers fill it by adding to lSpan, not by assigning it.
    ''' </summary>
    Private _lSpan As New ArrayList
    Public ReadOnly Property lSpan As System.Collections.ArrayList
        Get
            Return Me._lSpan
        End Get
    End Property


    ''' <summary>
    ''' The initializer and the "5" fallback in Load agree, so a missing element leaves the same
    ''' value a new object starts with.
    ''' </summary>
    Public Property DistancePressuresupport As Double = 5

    ''' <summary>
    ''' Returns a fragment with no root element, which becomes well-formed XML only once a caller
    ''' wraps it. The case classes place it inside &lt;Values&gt;. Load reads the values back by the
    ''' same element names.
    ''' </summary>
    Public Overridable Function GetXML() As String
        Dim str As String = "<l value=""" & Me.l.ToString & """ />"
        str &= "<lleft value=""" & Me.lleft.ToString & """ />"
        str &= "<lright value=""" & Me.lright.ToString & """ />"

        ' Load looks for exactly this element name, so the spelling SpanLenght must stay the same
        ' on both sides.
        str &= "<SpanLenght>"
        ' Writes one <l> child per list entry, in list order. An empty list yields
        ' "<SpanLenght></SpanLenght>".
        For i As Integer = 0 To Me._lSpan.Count - 1
            str &= "<l value=""" & Me._lSpan.Item(i).ToString & """ />"
        Next
        str &= "</SpanLenght>"

        str &= "<DistancePressuresupport value=""" & Me.DistancePressuresupport.ToString & """ />"


        Return str
    End Function

    ''' <summary>
    ''' Expects the node that contains the elements written by GetXML, which for the cases is the
    ''' &lt;Values&gt; element. Given Nothing, it returns and changes nothing.
    ''' </summary>
    Public Overridable Sub Load(ByRef XmlNode As Xml.XmlNode)
        If XmlNode Is Nothing Then Exit Sub
        ' The "0" string is the fallback handed to GetAttributes, and the result is converted to
        ' Double on assignment.
        Me.l = SellaVia.Data.DataElement.GetAttributes(XmlNode.SelectSingleNode("l"), "value", "0")
        Me.lleft = SellaVia.Data.DataElement.GetAttributes(XmlNode.SelectSingleNode("lleft"), "value", "0")
        Me.lright = SellaVia.Data.DataElement.GetAttributes(XmlNode.SelectSingleNode("lright"), "value", "0")


        ' When SpanLenght is absent, the span list is left untouched.
        Dim XmlNode_SpanLenght As Xml.XmlNode = XmlNode.SelectSingleNode("SpanLenght")
        If XmlNode_SpanLenght IsNot Nothing Then
            ' Every child node is read regardless of its name. Each one is converted with CDbl and
            ' appended in document order.
            For i As Integer = 0 To XmlNode_SpanLenght.ChildNodes.Count - 1
                Me._lSpan.Add(CDbl(SellaVia.Data.DataElement.GetAttributes(XmlNode_SpanLenght.ChildNodes(i), "value", "0")))
            Next
        End If

        ' The fallback "5" matches the property initializer rather than the "0" used for the other
        ' fields.
        Me.DistancePressuresupport = SellaVia.Data.DataElement.GetAttributes(XmlNode.SelectSingleNode("DistancePressuresupport"), "value", "5")

    End Sub

End Class


''' <summary>
''' Simplest case: aB is b itself, with no offset, and AlfaLot is fixed at 0.
''' </summary>
<Serializable>
Public Class GeoValueCase1
    Inherits GeoValueBase
    Implements IGeoValue

    Public Sub New()
    End Sub

    Public Property h As Double Implements IGeoValue.h
    Public Property d As Double Implements IGeoValue.d
    Public Property hh As Double Implements IGeoValue.hh
    Public Property k As Double Implements IGeoValue.k
    Public Property b As Double
    Public ReadOnly Property aB As Double Implements IGeoValue.aB
        Get
            Return b
        End Get
    End Property
    ''' <summary>
    ''' Recomputed on every read, so later changes to b or k show up at once. For example, b = 30
    ''' and k = 10 give aB = 30 and li0 = 30 + 10 / 2 = 35.
    ''' </summary>
    Public ReadOnly Property li0 As Double Implements IGeoValue.li0
        Get
            Return aB + k / 2
        End Get
    End Property
    Public ReadOnly Property AlfaLot As Double Implements IGeoValue.AlfaLot
        Get
            Return 0.0
        End Get
    End Property
    ''' <summary>
    ''' The negated d, so d = 12 gives y0 = -12.
    ''' </summary>
    Public ReadOnly Property y0 As Double Implements IGeoValue.y0
        Get
            Return -d
        End Get
    End Property


    ''' <summary>
    ''' Base fields come first, then this case's own fields, all inside &lt;Values&gt;. Load reads
    ''' them by element name, so their order in the output does not affect loading.
    ''' </summary>
    Public Overrides Function GetXML() As String
        Return "<Values>" & MyBase.GetXML &
                "<h value=""" & Me.h.ToString & """ />" &
                "<d value=""" & Me.d.ToString & """ />" &
                "<hh value=""" & Me.hh.ToString & """ />" &
                "<k value=""" & Me.k.ToString & """ />" &
                "<b value=""" & Me.b.ToString & """ />" &
                "</Values>"
    End Function

    Public Overrides Sub Load(ByRef XmlNode As Xml.XmlNode)
        ' This check is needed here as well as in the base. The SelectSingleNode calls below run
        ' after the base returns and would throw a NullReferenceException on Nothing.
        If XmlNode Is Nothing Then Exit Sub

        ' Base values are read first, from the same node that holds this case's fields.
        MyBase.Load(XmlNode)
        Me.h = SellaVia.Data.DataElement.GetAttributes(XmlNode.SelectSingleNode("h"), "value", "0")
        Me.d = SellaVia.Data.DataElement.GetAttributes(XmlNode.SelectSingleNode("d"), "value", "0")
        Me.hh = SellaVia.Data.DataElement.GetAttributes(XmlNode.SelectSingleNode("hh"), "value", "0")
        Me.k = SellaVia.Data.DataElement.GetAttributes(XmlNode.SelectSingleNode("k"), "value", "0")
        Me.b = SellaVia.Data.DataElement.GetAttributes(XmlNode.SelectSingleNode("b"), "value", "0")
    End Sub

End Class

''' <summary>
''' Like case 1, except that aB adds the k1 offset to b. h0 and h1 are only stored and serialized;
''' no derived value here uses them.
''' </summary>
<Serializable>
Public Class GeoValueCase2
    Inherits GeoValueBase
    Implements IGeoValue
    Public Sub New()
    End Sub

    Public Property h As Double Implements IGeoValue.h

    Public Property h0 As Double
    Public Property h1 As Double

    Public Property d As Double Implements IGeoValue.d
    Public Property hh As Double Implements IGeoValue.hh
    Public Property k As Double Implements IGeoValue.k
    Public Property k1 As Double
    Public Property b As Double


    Public ReadOnly Property aB As Double Implements IGeoValue.aB
        Get
            ' For example, b = 30 and k1 = 5 give aB = 35, and with k = 10, li0 = 35 + 10 / 2 =
            ' 40.
            Return Me.b + k1
        End Get
    End Property

    Public ReadOnly Property li0 As Double Implements IGeoValue.li0
        Get
            Return aB + k / 2
        End Get
    End Property
    Public ReadOnly Property AlfaLot As Double Implements IGeoValue.AlfaLot
        Get
            Return 0.0
        End Get
    End Property

    Public ReadOnly Property y0 As Double Implements IGeoValue.y0
        Get
            Return -d
        End Get
    End Property

    ''' <summary>
    ''' Writes every stored property and none of the derived ones. h0 and h1 are written even though
    ''' no IGeoValue member reads them.
    ''' </summary>
    Public Overrides Function GetXML() As String
        Return "<Values>" & MyBase.GetXML &
                "<h value=""" & Me.h.ToString & """ />" &
                "<h0 value=""" & Me.h0.ToString & """ />" &
                "<h1 value=""" & Me.h1.ToString & """ />" &
                "<d value=""" & Me.d.ToString & """ />" &
                "<hh value=""" & Me.hh.ToString & """ />" &
                "<k value=""" & Me.k.ToString & """ />" &
                "<k1 value=""" & Me.k1.ToString & """ />" &
                "<b value=""" & Me.b.ToString & """ />" &
                "</Values>"
    End Function
    Public Overrides Sub Load(ByRef XmlNode As Xml.XmlNode)
        If XmlNode Is Nothing Then Exit Sub

        MyBase.Load(XmlNode)
        Me.h = SellaVia.Data.DataElement.GetAttributes(XmlNode.SelectSingleNode("h"), "value", "0")
        Me.h0 = SellaVia.Data.DataElement.GetAttributes(XmlNode.SelectSingleNode("h0"), "value", "0")
        Me.h1 = SellaVia.Data.DataElement.GetAttributes(XmlNode.SelectSingleNode("h1"), "value", "0")
        Me.d = SellaVia.Data.DataElement.GetAttributes(XmlNode.SelectSingleNode("d"), "value", "0")
        Me.hh = SellaVia.Data.DataElement.GetAttributes(XmlNode.SelectSingleNode("hh"), "value", "0")
        Me.k = SellaVia.Data.DataElement.GetAttributes(XmlNode.SelectSingleNode("k"), "value", "0")
        Me.k1 = SellaVia.Data.DataElement.GetAttributes(XmlNode.SelectSingleNode("k1"), "value", "0")
        Me.b = SellaVia.Data.DataElement.GetAttributes(XmlNode.SelectSingleNode("b"), "value", "0")

    End Sub

End Class

''' <summary>
''' Uses the same aB, li0, AlfaLot and y0 formulas as case 2. h0 to h4 and k2 are only stored and
''' serialized.
''' </summary>
<Serializable>
Public Class GeoValueCase3
    Inherits GeoValueBase
    Implements IGeoValue
    Public Sub New()
    End Sub

    Public Property h As Double Implements IGeoValue.h

    Public Property h0 As Double
    Public Property h1 As Double
    Public Property h2 As Double
    Public Property h3 As Double
    Public Property h4 As Double

    Public Property d As Double Implements IGeoValue.d
    Public Property hh As Double Implements IGeoValue.hh
    Public Property k2 As Double
    Public Property k As Double Implements IGeoValue.k
    Public Property k1 As Double
    Public Property b As Double


    Public ReadOnly Property aB As Double Implements IGeoValue.aB
        Get
            Return Me.b + k1
        End Get
    End Property
    Public ReadOnly Property li0 As Double Implements IGeoValue.li0
        Get
            Return aB + k / 2
        End Get
    End Property
    Public ReadOnly Property AlfaLot As Double Implements IGeoValue.AlfaLot
        Get
            Return 0.0
        End Get
    End Property
    Public ReadOnly Property y0 As Double Implements IGeoValue.y0
        Get
            Return -d
        End Get
    End Property


    Public Overrides Function GetXML() As String
        ' Most doubles are joined with & instead of ToString. The & operator converts them to
        ' text, so the output takes the same form as in the other cases.
        Return "<Values>" & MyBase.GetXML &
                "<h value=""" & Me.h.ToString & """ />" &
                "<h0 value=""" & Me.h0 & """ />" &
                "<h1 value=""" & Me.h1 & """ />" &
                "<h2 value=""" & Me.h2 & """ />" &
                "<h3 value=""" & Me.h3 & """ />" &
                "<h4 value=""" & Me.h4 & """ />" &
                "<d value=""" & Me.d & """ />" &
                "<hh value=""" & Me.hh & """ />" &
                "<k2 value=""" & Me.k2 & """ />" &
                "<k value=""" & Me.k & """ />" &
                "<k1 value=""" & Me.k1 & """ />" &
                "<b value=""" & Me.b & """ />" &
                "</Values>"
    End Function

    Public Overrides Sub Load(ByRef XmlNode As Xml.XmlNode)
        If XmlNode Is Nothing Then Exit Sub

        ' Base values are read first, then the twelve case fields by their element names.
        MyBase.Load(XmlNode)
        Me.h = SellaVia.Data.DataElement.GetAttributes(XmlNode.SelectSingleNode("h"), "value", "0")
        Me.h0 = SellaVia.Data.DataElement.GetAttributes(XmlNode.SelectSingleNode("h0"), "value", "0")
        Me.h1 = SellaVia.Data.DataElement.GetAttributes(XmlNode.SelectSingleNode("h1"), "value", "0")
        Me.h2 = SellaVia.Data.DataElement.GetAttributes(XmlNode.SelectSingleNode("h2"), "value", "0")
        Me.h3 = SellaVia.Data.DataElement.GetAttributes(XmlNode.SelectSingleNode("h3"), "value", "0")
        Me.h4 = SellaVia.Data.DataElement.GetAttributes(XmlNode.SelectSingleNode("h4"), "value", "0")
        Me.d = SellaVia.Data.DataElement.GetAttributes(XmlNode.SelectSingleNode("d"), "value", "0")
        Me.hh = SellaVia.Data.DataElement.GetAttributes(XmlNode.SelectSingleNode("hh"), "value", "0")
        Me.k2 = SellaVia.Data.DataElement.GetAttributes(XmlNode.SelectSingleNode("k2"), "value", "0")
        Me.k = SellaVia.Data.DataElement.GetAttributes(XmlNode.SelectSingleNode("k"), "value", "0")
        Me.k1 = SellaVia.Data.DataElement.GetAttributes(XmlNode.SelectSingleNode("k1"), "value", "0")
        Me.b = SellaVia.Data.DataElement.GetAttributes(XmlNode.SelectSingleNode("b"), "value", "0")

    End Sub

End Class


''' <summary>
''' Its fields, derived values and XML element names match case 3 exactly, so a fragment written by
''' one loads into the other.
''' </summary>
<Serializable>
Public Class GeoValueCase4
    Inherits GeoValueBase
    Implements IGeoValue

    Public Sub New()
    End Sub

    Public Property h As Double Implements IGeoValue.h

    Public Property h0 As Double
    Public Property h1 As Double
    Public Property h2 As Double
    Public Property h3 As Double
    Public Property h4 As Double

    Public Property d As Double Implements IGeoValue.d
    Public Property hh As Double Implements IGeoValue.hh
    Public Property k2 As Double
    Public Property k As Double Implements IGeoValue.k
    Public Property k1 As Double
    Public Property b As Double
    Public ReadOnly Property aB As Double Implements IGeoValue.aB
        Get
            ' Same offset rule as cases 2 and 3: b = 30 and k1 = 5 give aB = 35.
            Return Me.b + k1
        End Get
    End Property
    Public ReadOnly Property li0 As Double Implements IGeoValue.li0
        Get
            Return aB + k / 2
        End Get
    End Property
    Public ReadOnly Property AlfaLot As Double Implements IGeoValue.AlfaLot
        Get
            Return 0.0
        End Get
    End Property

    Public ReadOnly Property y0 As Double Implements IGeoValue.y0
        Get
            Return -d
        End Get
    End Property

    ''' <summary>
    ''' The element order matches case 3. Each field is written once and read back by name in Load.
    ''' </summary>
    Public Overrides Function GetXML() As String
        Return "<Values>" & MyBase.GetXML &
        "<h value=""" & Me.h.ToString & """ />" &
        "<h0 value=""" & Me.h0 & """ />" &
        "<h1 value=""" & Me.h1 & """ />" &
        "<h2 value=""" & Me.h2 & """ />" &
        "<h3 value=""" & Me.h3 & """ />" &
        "<h4 value=""" & Me.h4 & """ />" &
        "<d value=""" & Me.d & """ />" &
        "<hh value=""" & Me.hh & """ />" &
        "<k2 value=""" & Me.k2 & """ />" &
        "<k value=""" & Me.k & """ />" &
        "<k1 value=""" & Me.k1 & """ />" &
        "<b value=""" & Me.b & """ />" &
        "</Values>"
    End Function

    Public Overrides Sub Load(ByRef XmlNode As Xml.XmlNode)
        If XmlNode Is Nothing Then Exit Sub

        ' Base values are read first. A missing element leaves the field at the converted "0"
        ' fallback.
        MyBase.Load(XmlNode)
        Me.h = SellaVia.Data.DataElement.GetAttributes(XmlNode.SelectSingleNode("h"), "value", "0")
        Me.h0 = SellaVia.Data.DataElement.GetAttributes(XmlNode.SelectSingleNode("h0"), "value", "0")
        Me.h1 = SellaVia.Data.DataElement.GetAttributes(XmlNode.SelectSingleNode("h1"), "value", "0")
        Me.h2 = SellaVia.Data.DataElement.GetAttributes(XmlNode.SelectSingleNode("h2"), "value", "0")
        Me.h3 = SellaVia.Data.DataElement.GetAttributes(XmlNode.SelectSingleNode("h3"), "value", "0")
        Me.h4 = SellaVia.Data.DataElement.GetAttributes(XmlNode.SelectSingleNode("h4"), "value", "0")
        Me.d = SellaVia.Data.DataElement.GetAttributes(XmlNode.SelectSingleNode("d"), "value", "0")
        Me.hh = SellaVia.Data.DataElement.GetAttributes(XmlNode.SelectSingleNode("hh"), "value", "0")
        Me.k2 = SellaVia.Data.DataElement.GetAttributes(XmlNode.SelectSingleNode("k2"), "value", "0")
        Me.k = SellaVia.Data.DataElement.GetAttributes(XmlNode.SelectSingleNode("k"), "value", "0")
        Me.k1 = SellaVia.Data.DataElement.GetAttributes(XmlNode.SelectSingleNode("k1"), "value", "0")
        Me.b = SellaVia.Data.DataElement.GetAttributes(XmlNode.SelectSingleNode("b"), "value", "0")

    End Sub

End Class

''' <summary>
''' In this case h is derived rather than stored, and AlfaLot depends on h4, k2 and k. There is no
''' k1, so aB is b alone.
''' </summary>
<Serializable>
Public Class GeoValueCase5
    Inherits GeoValueBase
    Implements IGeoValue
    Public Sub New()
    End Sub

    ''' <summary>
    ''' Reads as h2 + h3, for example 8 + 4 = 12. The setter discards its value, so assigning h
    ''' through IGeoValue has no effect. h is neither written by GetXML nor read by Load.
    ''' </summary>
    Public Property h As Double Implements IGeoValue.h
        Get
            Return h2 + h3
        End Get
        Set(value As Double)
        End Set
    End Property

    Public Property h2 As Double
    Public Property h3 As Double
    Public Property h4 As Double

    Public Property d As Double Implements IGeoValue.d
    Public Property hh As Double Implements IGeoValue.hh
    Public Property k2 As Double
    Public Property k As Double Implements IGeoValue.k
    Public Property b As Double

    Public ReadOnly Property aB As Double Implements IGeoValue.aB
        Get
            Return b
        End Get
    End Property
    Public ReadOnly Property li0 As Double Implements IGeoValue.li0
        Get
            Return aB + k / 2
        End Get
    End Property
    Public ReadOnly Property AlfaLot As Double Implements IGeoValue.AlfaLot
        Get
            ' Treats h4 / (k2 + k) as an angle in radians, converts it to degrees and subtracts it
            ' from 90. For example, h4 = 10, k2 = 5 and k = 5 give 1 rad, about 57.30 degrees, so
            ' AlfaLot is about 32.70. When k2 + k is 0, the Double division yields Infinity or NaN
            ' rather than throwing.
            Return 90 - h4 / (k2 + k) * 180 / Math.PI
        End Get
    End Property
    Public ReadOnly Property y0 As Double Implements IGeoValue.y0
        Get
            Return -d
        End Get
    End Property

    ''' <summary>
    ''' h is left out because it is rebuilt from h2 and h3 on every read.
    ''' </summary>
    Public Overrides Function GetXML() As String
        Return "<Values>" & MyBase.GetXML &
        "<h2 value=""" & Me.h2.ToString & """ />" &
        "<h3 value=""" & Me.h3.ToString & """ />" &
        "<h4 value=""" & Me.h4.ToString & """ />" &
        "<d value=""" & Me.d.ToString & """ />" &
        "<hh value=""" & Me.hh.ToString & """ />" &
        "<k2 value=""" & Me.k2.ToString & """ />" &
        "<k value=""" & Me.k.ToString & """ />" &
        "<b value=""" & Me.b.ToString & """ />" &
        "</Values>"
    End Function

    Public Overrides Sub Load(ByRef XmlNode As Xml.XmlNode)
        If XmlNode Is Nothing Then Exit Sub

        ' Base values are read first, then the eight stored case fields. h needs no loading
        ' because it follows h2 and h3.
        MyBase.Load(XmlNode)
        Me.h2 = SellaVia.Data.DataElement.GetAttributes(XmlNode.SelectSingleNode("h2"), "value", "0")
        Me.h3 = SellaVia.Data.DataElement.GetAttributes(XmlNode.SelectSingleNode("h3"), "value", "0")
        Me.h4 = SellaVia.Data.DataElement.GetAttributes(XmlNode.SelectSingleNode("h4"), "value", "0")
        Me.d = SellaVia.Data.DataElement.GetAttributes(XmlNode.SelectSingleNode("d"), "value", "0")
        Me.hh = SellaVia.Data.DataElement.GetAttributes(XmlNode.SelectSingleNode("hh"), "value", "0")
        Me.k2 = SellaVia.Data.DataElement.GetAttributes(XmlNode.SelectSingleNode("k2"), "value", "0")
        Me.k = SellaVia.Data.DataElement.GetAttributes(XmlNode.SelectSingleNode("k"), "value", "0")
        Me.b = SellaVia.Data.DataElement.GetAttributes(XmlNode.SelectSingleNode("b"), "value", "0")

    End Sub

End Class
