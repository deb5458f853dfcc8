' Holds wind settings and line loads, and turns them into XML fragments and back. Data_Wind keeps
' the settings shared by both variants: a direct-input flag, the factors wd and ws, a
' free-standing flag and two calculation objects. Data_WindDIN and Data_WindSIA add their own
' values and wrap the base fragment and theirs in one <Wind> element. Every Load reads each value
' from the value attribute of a named child element of the node it is given, so it must receive
' the element that GetXML produced. LineLoad holds one load, and LineLoadList keeps an ordered
' collection of them that it can copy, write as a <LineLoadList> element and read back.
Imports System.Xml
Imports SellaVia.Data
Imports WindDIN_EN_1991_1_4_NA

''' <summary>
''' The class is MustInherit, so instances come from subclasses; both subclasses below extend GetXML
''' and Load by calling the base versions first.
''' </summary>
<Serializable()>
Public MustInherit Class Data_Wind

#Region "Field"

    Private _directInput As Boolean = False
    ''' <summary>
    ''' The initial values 0.8 and 0.6 apply only to newly constructed objects; Load passes "0" as
    ''' its default for both.
    ''' </summary>
    Private _wd As Double = 0.8
    Private _ws As Double = 0.6

    Private _CalculationWind As Wind = Nothing
    ''' <summary>
    ''' NonSerialized makes runtime serialization skip this field, so a deserialized copy holds
    ''' Nothing here until CalculationWind1991 is set again, while _CalculationWind is included in
    ''' the serialized data.
    ''' </summary>
    <NonSerialized>
    Private _CalculationWind1991 As WindOnVerticalWall = Nothing

    Private _freestanding As Boolean = False

#End Region ' Field

#Region "Constructor"

    ''' <summary>
    ''' Protected, so only subclasses construct; every field keeps its initializer value until a
    ''' setter or Load changes it.
    ''' </summary>
    Protected Sub New()

    End Sub ' New

#End Region 'Constructor

#Region "Properties"

    Public Property wd() As Double
        Get
            Return _wd
        End Get
        Set(ByVal Value As Double)
            _wd = Value
        End Set
    End Property

    Public Property ws() As Double
        Get
            Return _ws
        End Get
        Set(ByVal Value As Double)
            _ws = Value
        End Set
    End Property

    Public Property directInput() As Boolean
        Get
            Return _directInput
        End Get
        Set(ByVal Value As Boolean)
            _directInput = Value
        End Set
    End Property

    Public Property FreeStanding As Boolean
        Get
            Return _freestanding
        End Get
        Set
            _freestanding = Value
        End Set
    End Property

#End Region '   Properties

#Region "Methods"

    ''' <summary>
    ''' Neither calculation object is written by GetXML or read by Load, so they exist only in
    ''' memory or, for the first one, through runtime serialization.
    ''' </summary>
    Public Property CalculationWind() As Wind
        Get
            Return _CalculationWind
        End Get
        Set
            _CalculationWind = Value
        End Set
    End Property
    Public Property CalculationWind1991() As WindOnVerticalWall
        Get
            Return _CalculationWind1991
        End Get
        Set
            _CalculationWind1991 = Value
        End Set
    End Property

    Public Overridable Function GetXML() As String
        ' Writes four self-closing elements with no enclosing element, so the text is only
        ' well-formed XML inside the <Wind> wrapper a subclass adds. Booleans print as True or
        ' False, and doubles use the current culture's ToString, so wd = 0.8 prints as "0,8" under
        ' a comma-decimal culture.
        Return "<directInput value=" & Chr(34) & _directInput.ToString & Chr(34) & " />" _
             & "<wd value=" & Chr(34) & _wd.ToString & Chr(34) & " />" _
             & "<ws value=" & Chr(34) & _ws.ToString & Chr(34) & " />" _
             & "<freestanding value=" & Chr(34) & _freestanding.ToString & Chr(34) & " />"
    End Function

    Public Overridable Sub Load(ByRef XmlNode As XmlNode)
        ' A Nothing node leaves every field unchanged. Each value is looked up as a child element
        ' of XmlNode, so the node must be the element that contains them, which is the <Wind>
        ' wrapper written by the subclasses.
        If XmlNode IsNot Nothing Then
            _directInput = DataElement.GetAttributes(XmlNode.SelectSingleNode("directInput"), "value", False.ToString)
            _wd = DataElement.GetAttributes(XmlNode.SelectSingleNode("wd"), "value", "0")
            _ws = DataElement.GetAttributes(XmlNode.SelectSingleNode("ws"), "value", "0")
            _freestanding = DataElement.GetAttributes(XmlNode.SelectSingleNode("freestanding"), "value", False.ToString)
        End If
    End Sub 'Load

#End Region 'Methods

End Class

''' <summary>
''' Adds a wind area and a height band to the shared settings; both are stored in XML by their enum
''' names.
''' </summary>
<Serializable()>
Public Class Data_WindDIN
    Inherits Data_Wind

#Region "Enumerations"

    Public Enum eWindArea
        normal = 0
        edge = 1
    End Enum

    Public Enum eHeightOverGround
        To8 = 0
        To20 = 1
        To100 = 2
        Gr100 = 3
    End Enum

#End Region 'Enumerations

#Region "Fields"

    Private _WindArea As eWindArea = eWindArea.normal

    Private _HeightOverGround As eHeightOverGround = eHeightOverGround.To8

#End Region 'Fields

#Region "Properties"

    Public Property WindArea() As eWindArea
        Get
            Return _WindArea
        End Get
        Set(ByVal Value As eWindArea)
            _WindArea = Value
        End Set
    End Property

    Public Property HeightOverGround() As eHeightOverGround
        Get
            Return _HeightOverGround
        End Get
        Set(ByVal Value As eHeightOverGround)
            _HeightOverGround = Value
        End Set
    End Property

#End Region 'Properties

#Region "Methods_Public"

    Public Overrides Function GetXML() As String
        ' Base elements come first inside <Wind>, then Area and Height as enum names, for example
        ' ...<Area value="edge" /><Height value="To20" /></Wind>.
        Return "<Wind>" &
                        MyBase.GetXML() &
                        "<Area value=" & Chr(34) & _WindArea.ToString & Chr(34) & " />" &
                        "<Height value=" & Chr(34) & _HeightOverGround.ToString & Chr(34) & " />" &
                    "</Wind>"
    End Function

    Public Overrides Sub Load(ByRef XmlNode As Xml.XmlNode)
        If XmlNode IsNot Nothing Then
            ' The base values are read from this same node, so base and own elements must be
            ' siblings, as GetXML writes them.
            MyBase.Load(XmlNode)
            ' Enum.Parse with ignoreCase True accepts the name written by GetXML in any casing, or
            ' its number as text, so "EDGE" and "1" both give edge; any other text throws
            ' ArgumentException. The Object it returns is converted to the enum type on
            ' assignment.
            _WindArea = [Enum].Parse(GetType(eWindArea), DataElement.GetAttributes(XmlNode.SelectSingleNode("Area"), "value", eWindArea.normal), True)
            _HeightOverGround = [Enum].Parse(GetType(eHeightOverGround), DataElement.GetAttributes(XmlNode.SelectSingleNode("Height"), "value", eHeightOverGround.To8), True)
        End If
    End Sub

#End Region 'Methods_Public

End Class

''' <summary>
''' Adds qp0, cp_P, cp_S, z and a ground category to the shared wind settings.
''' </summary>
<Serializable()>
Public Class Data_WindSIA
    Inherits Data_Wind

#Region "Enumerations"

    Public Enum eGroundCategory
        II = 0
        IIa = 1
        III = 2
        IV = 3
    End Enum

#End Region 'Enumerations

#Region "Fields"

    ''' <summary>
    ''' Load passes the same numbers as text defaults for qp0, cp_P and cp_S, and "0" for z, which
    ''' starts at 0 here as well.
    ''' </summary>
    Private _qp0 As Double = 0.9
    Private _cp_P As Double = 0.85
    Private _cp_S As Double = 0.85
    Private _z As Double
    Private _GroundCategory As eGroundCategory = eGroundCategory.III

#End Region 'Fields

#Region "Properties"

    Public Property qp0() As Double
        Get
            Return _qp0
        End Get
        Set(ByVal Value As Double)
            _qp0 = Value
        End Set
    End Property

    Public Property cp_P() As Double
        Get
            Return _cp_P
        End Get
        Set(ByVal Value As Double)
            _cp_P = Value
        End Set
    End Property

    Public Property cp_S() As Double
        Get
            Return _cp_S
        End Get
        Set(ByVal Value As Double)
            _cp_S = Value
        End Set
    End Property

    Public Property z() As Double
        Get
            Return _z
        End Get
        Set(ByVal Value As Double)
            _z = Value
        End Set
    End Property

    Public Property GroundCategory() As eGroundCategory
        Get
            Return _GroundCategory
        End Get
        Set(ByVal Value As eGroundCategory)
            _GroundCategory = Value
        End Set
    End Property

#End Region 'Properties

#Region "Methods"

    Public Overrides Function GetXML() As String
        ' The order inside <Wind> is: base elements, qp0, cp_P, cp_S, z, Category. Category holds
        ' the enum name, for example "IIa".
        Return "<Wind>" &
                       MyBase.GetXML() &
                       "<qp0 value=" & Chr(34) & _qp0.ToString & Chr(34) & " />" &
                       "<cp_P value=" & Chr(34) & _cp_P.ToString & Chr(34) & " />" &
                       "<cp_S value=" & Chr(34) & _cp_S.ToString & Chr(34) & " />" &
                       "<z value=" & Chr(34) & _z.ToString & Chr(34) & " />" &
                       "<Category value=" & Chr(34) & _GroundCategory.ToString & Chr(34) & " />" &
                   "</Wind>"
    End Function

    Public Overloads Overrides Sub Load(ByRef XmlNode As XmlNode)
        If XmlNode IsNot Nothing Then
            MyBase.Load(XmlNode)
            _qp0 = DataElement.GetAttributes(XmlNode.SelectSingleNode("qp0"), "value", "0.9")
            _cp_P = DataElement.GetAttributes(XmlNode.SelectSingleNode("cp_P"), "value", "0.85")
            _cp_S = DataElement.GetAttributes(XmlNode.SelectSingleNode("cp_S"), "value", "0.85")
            _z = DataElement.GetAttributes(XmlNode.SelectSingleNode("z"), "value", "0")
            ' This follows the same parse rule as the DIN class: "iia" and "1" both give IIa, and
            ' unknown text throws ArgumentException.
            _GroundCategory = [Enum].Parse(GetType(eGroundCategory), DataElement.GetAttributes(XmlNode.SelectSingleNode("Category"), "value", eGroundCategory.III), True)
        End If
    End Sub

#End Region 'Methods

End Class

''' <summary>
''' One line load: a free-text comment, a direction from LoadDirection (Horizontal unless set) and
''' three numbers.
''' </summary>
<Serializable()>
Public Class LineLoad

#Region "Fields"

    Private _Comment As String = String.Empty
    Private _Direction As LoadDirection = LoadDirection.Horizontal
    Private _Vg As Double = 0.0
    Private _Vq As Double = 0.0
    Private _eV As Double = 0.0

#End Region 'Fields

#Region "Properties"

    Public Property Comment() As String
        Get
            Return _Comment
        End Get
        Set(ByVal Value As String)
            _Comment = Value
        End Set
    End Property

    Public Property Direction() As LoadDirection
        Get
            Return _Direction
        End Get
        Set(ByVal Value As LoadDirection)
            _Direction = Value
        End Set
    End Property

    Public Property Vg() As Double
        Get
            Return _Vg
        End Get
        Set(ByVal Value As Double)
            _Vg = Value
        End Set
    End Property

    Public Property Vq() As Double
        Get
            Return _Vq
        End Get
        Set(ByVal Value As Double)
            _Vq = Value
        End Set
    End Property

    Public Property eV() As Double
        Get
            Return _eV
        End Get
        Set(ByVal Value As Double)
            _eV = Value
        End Set
    End Property

#End Region 'Properties

#Region "Methods"

    Public Function GetXML() As String
        ' Attributes are built with apostrophes, and then every apostrophe is turned into a double
        ' quote. Only the delimiters change, because SecurityElement.Escape has already turned any
        ' apostrophe, quote, &, < or > in the comment into an entity; for example, O'B becomes
        ' O&apos;B. Numbers are formatted by String.Format with the current culture.
        Return ("<LineLoad>" _
            & String.Format("<Comment value='{0}'/>", Security.SecurityElement.Escape(_Comment)) _
            & String.Format("<Direction value='{0}'/>", _Direction.ToString) _
            & String.Format("<Vg value='{0}'/>", _Vg) _
            & String.Format("<Vq value='{0}'/>", _Vq) _
            & String.Format("<eV value='{0}'/>", _eV) _
        & "</LineLoad>").Replace("'", Convert.ToChar(34).ToString)
    End Function

    Public Sub Load(XmlNode As Xml.XmlNode)
        ' There is no Nothing check, so a Nothing node makes SelectSingleNode throw
        ' NullReferenceException; callers must pass an existing <LineLoad> element.
        _Comment = SellaVia.Data.DataElement.GetAttributes(XmlNode.SelectSingleNode("Comment"), "value", 0)
        ' Direction is parsed case-insensitively from its enum name, with "Horizontal" passed as
        ' the default; an unknown name throws ArgumentException.
        _Direction = [Enum].Parse(GetType(LoadDirection), SellaVia.Data.DataElement.GetAttributes(XmlNode.SelectSingleNode("Direction"), "value", "Horizontal"), True)
        _Vg = SellaVia.Data.DataElement.GetAttributes(XmlNode.SelectSingleNode("Vg"), "value", 0)
        _Vq = SellaVia.Data.DataElement.GetAttributes(XmlNode.SelectSingleNode("Vq"), "value", 0)
        _eV = SellaVia.Data.DataElement.GetAttributes(XmlNode.SelectSingleNode("eV"), "value", 0)
    End Sub


#End Region 'Methods

End Class

''' <summary>
''' A typed wrapper over CollectionBase. The index order is insertion order, and GetXML and Load
''' both keep it.
''' </summary>
<Serializable()>
Public Class LineLoadList
    Inherits CollectionBase
    Implements IDisposable

#Region "Constructor"

    Public Sub New()
        MyBase.New()
    End Sub

#End Region 'Constructor

#Region "Default Property"

    Default Public ReadOnly Property Item(ByVal index As Integer) As LineLoad
        Get
            Return DirectCast(List(index), LineLoad)
        End Get
    End Property

#End Region 'Default Property


#Region "Methods"

    Public Sub Add(ByVal objViewBase As LineLoad)
        List.Add(objViewBase)
    End Sub

    Public Sub Insert(ByVal Index As Integer, ByVal objViewBase As LineLoad)
        List.Insert(Index, objViewBase)
    End Sub

    Public Sub Remove(ByVal Index As Integer)
        ' Removes by position, not by item. The empty Catch swallows any failure, such as an
        ' out-of-range index, so the call then does nothing and reports nothing.
        Try
            List.RemoveAt(Index)
        Catch
        End Try
    End Sub

    Public Function Clone() As LineLoadList
        ' Copies each item field by field into a new LineLoad, so changing the clone's items
        ' leaves this list's items untouched.
        Dim ResultList As New LineLoadList
        For i = 0 To Count - 1
            Dim NewItem As New LineLoad()
            NewItem.Comment = Me(i).Comment
            NewItem.Direction = Me(i).Direction
            NewItem.Vg = Me(i).Vg
            NewItem.Vq = Me(i).Vq
            NewItem.eV = Me(i).eV
            ResultList.Add(NewItem)
        Next

        Return ResultList
    End Function

#End Region 'Methods


#Region "IDispose"
    Public Sub Dispose() Implements IDisposable.Dispose
        ' This only empties the list; the removed LineLoad objects stay usable through any other
        ' references.
        Clear()
    End Sub
#End Region


#Region "XML"

    Public Function GetXML() As String
        ' Concatenates the items' fragments in index order; an empty list gives
        ' <LineLoadList></LineLoadList>.
        Dim ReturnValue As String = "<LineLoadList>"

        For i = 0 To Count - 1
            ReturnValue &= Me(i).GetXML
        Next

        ReturnValue &= "</LineLoadList>"

        Return ReturnValue
    End Function

    Public Sub Load(XmlNode As Xml.XmlNode)
        ' Clearing first means the list ends empty when XmlNode is Nothing, and old and loaded
        ' items are never mixed.
        Me.Clear()

        If XmlNode IsNot Nothing Then
            ' Every child node becomes one item in document order, whatever its name, so the node
            ' passed should be the <LineLoadList> element holding only LineLoad children.
            For i = 0 To XmlNode.ChildNodes.Count - 1
                Dim NewItem As New LineLoad()
                NewItem.Load(XmlNode.ChildNodes(i))
                Me.Add(NewItem)
            Next
        End If
    End Sub

#End Region

End Class
