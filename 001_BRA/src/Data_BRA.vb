''' <summary>
''' Holds the selection and settings of one BRA product for an element, and writes a subset of them
''' to an XML fragment and reads them back. GetXML emits one empty element with a value attribute
''' per persisted setting, and Load reads the same element names, falling back to defaults for
''' missing nodes. Data_Element fills Marking, ArticleNumber and RecommendedFixing from its Results
''' section, not through Load. Selected, Length, y, lk and z are neither written nor read here.
''' </summary>
<Serializable> _
Public Class Data_BRA

#Region " Enumerations "
  Public Enum eBRAType
    Standard
    Adjust
  End Enum

  ''' <summary>
  ''' Underlying values start at 0 for BRA_Auto, so BRA_1 to BRA_8 are 1 to 8 and BRA_NONE is 9.
  ''' Data_Element.GetJoint subtracts 1 from Selected to get a base plate row, so BRA_3 maps to row
  ''' 2.
  ''' </summary>
  Public Enum eBRA
    BRA_Auto
    BRA_1
    BRA_2
    BRA_3
    BRA_4
    BRA_5
    BRA_6
    BRA_7
    BRA_8
    BRA_NONE
  End Enum

  Public Enum eBRALengthType
    PreSize
    All
    Max
    Special
    WallDistance
  End Enum

  Public Enum eBRAImplementation
    Balustrade
    RoofParapet
  End Enum
#End Region

#Region " Fields "
  ''' <summary>
  ''' _Name is what GetXML persists. _Selected starts as BRA_NONE and is not persisted, and GetJoint
  ''' treats BRA_NONE as base plate row 0.
  ''' </summary>
  Private _Name As eBRA = eBRA.BRA_Auto
  Private _ArticleNumber As String = String.Empty
  Private _Marking As String = String.Empty
  Private _Selected As eBRA = eBRA.BRA_NONE
  Private _BRAImplementation As eBRAImplementation = eBRAImplementation.Balustrade
  Private _Type As eBRAType = eBRAType.Standard
  Private _LengthType As eBRALengthType = eBRALengthType.PreSize
  Private _Length As Double
  Private _SpecialLength As Double
  Private _CastIntoConcrete As Boolean = False
  ''' <summary>
  ''' Default 30 matches the fallback Load uses when BuiltInTolerance is missing.
  ''' </summary>
  Private _BuiltInTolerance As Double = 30
  Private _HighGradeReinforcement As Boolean = False
  Private _RecommendedFixing As String = String.Empty
  Private _y, _lk, _z As Double
#End Region

#Region " Fields Dialogs "
  Private _DoubleAnchors As Boolean
#End Region

#Region " Properties "
  Public Property Name() As eBRA
    Get
      Return _Name
    End Get
    Set(ByVal Value As eBRA)
      _Name = Value
    End Set
  End Property

  Public Property ArticleNumber() As String
    Get
      Return _ArticleNumber
    End Get
    Set(ByVal Value As String)
      _ArticleNumber = Value
    End Set
  End Property

  Public Property Marking() As String
    Get
      Return _Marking
    End Get
    Set(ByVal Value As String)
      _Marking = Value
    End Set
  End Property

  Public Property RecommendedFixing() As String
    Get
      Return _RecommendedFixing
    End Get
    Set(ByVal Value As String)
      _RecommendedFixing = Value
    End Set
  End Property

  Public Property Selected() As eBRA
    Get
      Return _Selected
    End Get
    Set(ByVal Value As eBRA)
      _Selected = Value
    End Set
  End Property

  Public Property Implementation() As eBRAImplementation
    Get
      Return _BRAImplementation
    End Get
    Set(ByVal Value As eBRAImplementation)
      _BRAImplementation = Value
    End Set
  End Property

  Public Property Type() As eBRAType
    Get
      Return _Type
    End Get
    Set(ByVal Value As eBRAType)
      _Type = Value
    End Set
  End Property

  Public Property SpecialLength() As Double
    Get
      Return _SpecialLength
    End Get
    Set(ByVal Value As Double)
      _SpecialLength = Value
    End Set
  End Property

  Public Property Length() As Double
    Get
      Return _Length
    End Get
    Set(ByVal Value As Double)
      _Length = Value
    End Set
  End Property

  Public Property LengthType() As eBRALengthType
    Get
      Return _LengthType
    End Get
    Set(ByVal Value As eBRALengthType)
      _LengthType = Value
    End Set
  End Property

  Public Property CastIntoConcrete() As Boolean
    Get
      Return _CastIntoConcrete
    End Get
    Set(ByVal Value As Boolean)
      _CastIntoConcrete = Value
    End Set
  End Property

  Public Property y() As Double
    Get
      Return _y
    End Get
    Set(ByVal Value As Double)
      _y = Value
    End Set
  End Property

  Public Property lk() As Double
    Get
      Return _lk
    End Get
    Set(ByVal Value As Double)
      _lk = Value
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

  Public Property BuiltInTolerance() As Double
    Get
      Return _BuiltInTolerance
    End Get
    Set(ByVal Value As Double)
      _BuiltInTolerance = Value
    End Set
  End Property

  Public Property HighGradeReinforcement() As Boolean
    Get
      Return _HighGradeReinforcement
    End Get
    Set(ByVal Value As Boolean)
      _HighGradeReinforcement = Value
    End Set
  End Property

  Public Property DoubleAnchors As Boolean
    Get
      Return _DoubleAnchors
    End Get
    Set(value As Boolean)
      _DoubleAnchors = value
    End Set
  End Property
#End Region

#Region " Functions "
  ''' <summary>
  ''' Values come from ToString: enum names, True or False, and numbers in the current culture's
  ''' format, so reading in another culture can parse SpecialLength or BuiltInTolerance differently.
  ''' Element names must match Load exactly, including the lower-case l in Speciallength, because
  ''' SelectSingleNode is case-sensitive.
  ''' </summary>
  Public Function GetXML() As String
    Return "<BRA>" & _
    "<Name value=""" & _Name.ToString & """ />" & _
    "<Implementation value=""" & _BRAImplementation.ToString & """ />" & _
    "<Type value=""" & _Type.ToString & """ />" & _
    "<LengthType value=""" & _LengthType.ToString & """ />" & _
    "<Speciallength value=""" & _SpecialLength.ToString & """ />" & _
    "<CastIntoConcrete value=""" & _CastIntoConcrete.ToString & """ />" & _
    "<BuiltInTolerance value=""" & _BuiltInTolerance.ToString & """ />" & _
    "<HighGradeReinforcement value=""" & _HighGradeReinforcement.ToString & """ />" & _
    "<DoubleAnchors value=""" & DoubleAnchors.ToString & """ />" & _
    "</BRA>"
  End Function

  ''' <summary>
  ''' A Nothing node leaves every field unchanged. Enum values parse with ignoreCase True, so
  ''' "adjust" yields eBRAType.Adjust; a name matching no member makes Enum.Parse throw
  ''' ArgumentException.
  ''' </summary>
  Public Sub Load(ByRef XmlNode As Xml.XmlNode)
    If Not XmlNode Is Nothing Then
      _Name = [Enum].Parse(GetType(eBRA), SellaVia.Data.DataElement.GetAttributes(XmlNode.SelectSingleNode("Name"), "value", eBRA.BRA_Auto), True)
      _BRAImplementation = [Enum].Parse(GetType(eBRAImplementation), SellaVia.Data.DataElement.GetAttributes(XmlNode.SelectSingleNode("Implementation"), "value", eBRAImplementation.Balustrade), True)
      _Type = [Enum].Parse(GetType(eBRAType), SellaVia.Data.DataElement.GetAttributes(XmlNode.SelectSingleNode("Type"), "value", eBRAType.Standard), True)
      _LengthType = [Enum].Parse(GetType(eBRALengthType), SellaVia.Data.DataElement.GetAttributes(XmlNode.SelectSingleNode("LengthType"), "value", eBRALengthType.PreSize), True)
      ' String results are converted implicitly to Double or Boolean, so SpecialLength falls back
      ' to 0 and BuiltInTolerance to 30.
      _SpecialLength = SellaVia.Data.DataElement.GetAttributes(XmlNode.SelectSingleNode("Speciallength"), "value", "0")
      ' A missing CastIntoConcrete node loads as True, whereas a new instance starts with False.
      _CastIntoConcrete = SellaVia.Data.DataElement.GetAttributes(XmlNode.SelectSingleNode("CastIntoConcrete"), "value", True.ToString)
      _BuiltInTolerance = SellaVia.Data.DataElement.GetAttributes(XmlNode.SelectSingleNode("BuiltInTolerance"), "value", "30")
      _HighGradeReinforcement = SellaVia.Data.DataElement.GetAttributes(XmlNode.SelectSingleNode("HighGradeReinforcement"), "value", False.ToString)
      DoubleAnchors = SellaVia.Data.DataElement.GetAttributes(XmlNode.SelectSingleNode("DoubleAnchors"), "value", False.ToString)
    End If
  End Sub
#End Region


End Class
