''' <summary>
'''   Hauptklasse für Element
''' </summary>
''' <remarks>
'''   Beinhaltet alle Daten, Berechnungskráfte, ...
''' </remarks>
<Serializable> _
Public Class Data_Element
  Inherits SellaVia.Data.StructurePosition

  Implements IDisposable

#Region " Enumerations "
  ''' <summary>
  ''' SetXMLValues picks the wind data class from this value. DIN, NF and ÖNORM give Data_WindDIN
  ''' and SIA gives Data_WindSIA, while EC3, ChinaGB50017 and BulgariaNAD leave _Wind as it was
  ''' before loading.
  ''' </summary>
  Public Enum eNorm
    DIN
    ÖNORM
    NF
    SIA
    EC3
    ChinaGB50017
    BulgariaNAD
  End Enum
#End Region

#Region " Declares "
  ''' <summary>
  ''' Shared and evaluated once, when the class is first used, from the running application's
  ''' product name.
  ''' </summary>
  Private Shared _Data_TAG As String = Application.ProductName & "_CALCULATION"
#End Region

#Region " Fields "
  'Data
  Private _Anzahl As Integer = 1
  Private _PosBem As String = String.Empty
  Private _Norm As eNorm = eNorm.DIN
  ''' <summary>
  ''' Values 1 to 9 select GeoValueCase1 to GeoValueCase9 in SetXMLValues.
  ''' </summary>
  Private _GeoCase As Integer = 1
  Private _reOK As Integer
  ''' <summary>
  ''' This and _Wind start as Nothing and are only assigned by SetXMLValues or their setters, yet
  ''' GetXMLValues calls into both.
  ''' </summary>
  Private _GeoValues As GeoValueBase
  Private _Wind As Data_Wind
  Private _LoadBalustrade As New Data_LoadBalustrade
  Private _LineLoadList As New LineLoadList
  Private _BRA As New Data_BRA
  Private _LoadCaseCombination As New Data_LoadCaseCombination
  Private _TypeDesignExamination As eTypeDesignExamination = eTypeDesignExamination.BRA_2005
  Private _Locked As Boolean = False
  Private _Reinforcement As New Data_Reinforcement
  Private _FlowerBoxLoad As New Data_FlowerBoxLoad
  Private _HolmLastCase As New Data_HolmLastCase
  ''' <summary>
  ''' Defaults 15 and 25 equal the fallbacks SetXMLValues uses when DeltaT or ConcreteDensity are
  ''' missing.
  ''' </summary>
  Private _DeltaT As Single = 15
  Private _ConcreteDensity As Double = 25
#End Region

#Region " Properties "
  Public Property Locked() As Boolean
    Get
      Return _Locked
    End Get
    Set(ByVal Value As Boolean)
      _Locked = Value
    End Set
  End Property

  Public Shared ReadOnly Property Data_TAG() As String
    Get
      Return _Data_TAG
    End Get
  End Property

  Public Property Anzahl() As Integer
    Get
      Return _Anzahl
    End Get
    Set(ByVal Value As Integer)
      _Anzahl = Value
    End Set
  End Property

  Public Property PosBem() As String
    Get
      Return _PosBem
    End Get
    Set(ByVal Value As String)
      _PosBem = Value
    End Set
  End Property

  <System.ComponentModel.TypeConverterAttribute(GetType(System.ComponentModel.ExpandableObjectConverter))> _
    Public Property BRA() As Data_BRA
    Get
      Return _BRA
    End Get
    Set(ByVal Value As Data_BRA)
      _BRA = Value
    End Set
  End Property

  Public Property GeoCase() As Integer
    Get
      Return _GeoCase
    End Get
    Set(ByVal Value As Integer)
      _GeoCase = Value
    End Set
  End Property

  <System.ComponentModel.TypeConverterAttribute(GetType(System.ComponentModel.ExpandableObjectConverter))> _
  Public Property GeoValue() As GeoValueBase
    Get
      Return _GeoValues
    End Get
    Set(ByVal Value As GeoValueBase)
      _GeoValues = Value
    End Set
  End Property

  <System.ComponentModel.TypeConverterAttribute(GetType(System.ComponentModel.ExpandableObjectConverter))> _
  Public Property Reinforcement() As Data_Reinforcement
    Get
      Return _Reinforcement
    End Get
    Set(ByVal Value As Data_Reinforcement)
      _Reinforcement = Value
    End Set
  End Property

  <System.ComponentModel.TypeConverterAttribute(GetType(System.ComponentModel.ExpandableObjectConverter))> _
  Public Property Wind() As Data_Wind
    Get
      Return _Wind
    End Get
    Set(ByVal Value As Data_Wind)
      _Wind = Value
    End Set
  End Property

  <System.ComponentModel.TypeConverterAttribute(GetType(System.ComponentModel.ExpandableObjectConverter))> _
    Public Property LoadBalustrade() As Data_LoadBalustrade
    Get
      Return _LoadBalustrade
    End Get
    Set(ByVal Value As Data_LoadBalustrade)
      _LoadBalustrade = Value
    End Set
  End Property

  <System.ComponentModel.TypeConverterAttribute(GetType(System.ComponentModel.ExpandableObjectConverter))> _
  Public Property LineLoads() As LineLoadList
    Get
      Return _LineLoadList
    End Get
    Set(ByVal Value As LineLoadList)
      _LineLoadList = Value
    End Set
  End Property

  <System.ComponentModel.TypeConverterAttribute(GetType(System.ComponentModel.ExpandableObjectConverter))> _
    Public Property LoadCaseCombination() As Data_LoadCaseCombination
    Get
      Return _LoadCaseCombination
    End Get
    Set(ByVal Value As Data_LoadCaseCombination)
      _LoadCaseCombination = Value
    End Set
  End Property

  <System.ComponentModel.TypeConverterAttribute(GetType(System.ComponentModel.ExpandableObjectConverter))> _
    Public Property HolmLastCase() As Data_HolmLastCase
    Get
      Return _HolmLastCase
    End Get
    Set(ByVal Value As Data_HolmLastCase)
      _HolmLastCase = Value
    End Set
  End Property

  <System.ComponentModel.TypeConverterAttribute(GetType(System.ComponentModel.ExpandableObjectConverter))> _
  Public Property FlowerBoxLoad() As Data_FlowerBoxLoad
    Get
      Return _FlowerBoxLoad
    End Get
    Set(ByVal Value As Data_FlowerBoxLoad)
      _FlowerBoxLoad = Value
    End Set
  End Property

  Public Overloads Property DeltaT() As Single
    Get
      Return _DeltaT
    End Get
    Set(ByVal Value As Single)
      _DeltaT = Value
    End Set
  End Property

  Public Overloads Property ConcreteDensity() As Double
    Get
      Return _ConcreteDensity
    End Get
    Set(Value As Double)
      _ConcreteDensity = Value
    End Set
  End Property

  Public Property Norm() As eNorm
    Get
      Return _Norm
    End Get
    Set(ByVal Value As eNorm)
      _Norm = Value
    End Set
  End Property

  Public Property TypeDesignExamination() As eTypeDesignExamination
    Get
      Return _TypeDesignExamination
    End Get
    Set(ByVal Value As eTypeDesignExamination)
      _TypeDesignExamination = Value
    End Set
  End Property

  Public Property reOK() As Integer
    Get
      Return _reOK
    End Get
    Set(ByVal Value As Integer)
      _reOK = Value
    End Set
  End Property

#End Region

#Region " Functions "

  ''' <summary>
  ''' Fills the element from a node whose Parameter, Geometry, Loads and Results children must all
  ''' be present, since each is dereferenced without a check; a Nothing node leaves every field
  ''' unchanged. Geometry is loaded before loads because the balustrade conversion reads hh from
  ''' _GeoValues.
  ''' </summary>
  Public Overrides Sub SetXMLValues(ByVal xmlNode As System.Xml.XmlNode)

    If Not xmlNode Is Nothing Then

      Position = SellaVia.Data.DataElement.GetAttributes(xmlNode.SelectSingleNode("Position"), "value", "Pos")
      _PosBem = SellaVia.Data.DataElement.GetAttributes(xmlNode.SelectSingleNode("PosBem"), "value", "-/-")
      _Anzahl = SellaVia.Data.DataElement.GetAttributes(xmlNode.SelectSingleNode("Anzahl"), "value", "-")

      Dim XmlNode1 As System.Xml.XmlNode = xmlNode.SelectSingleNode("Parameter")
      ' Parsed with ignoreCase True, so "sia" yields eNorm.SIA.
      _Norm = [Enum].Parse(GetType(eNorm), SellaVia.Data.DataElement.GetAttributes(XmlNode1.SelectSingleNode("Norm"), "value", "DIN"), True)
      _TypeDesignExamination = [Enum].Parse(GetType(eTypeDesignExamination), SellaVia.Data.DataElement.GetAttributes(XmlNode1.SelectSingleNode("TypeDesignExamination"), "value", eTypeDesignExamination.BRA_2005.ToString), True)

      XmlNode1 = xmlNode.SelectSingleNode("Geometry")
      _GeoCase = SellaVia.Data.DataElement.GetAttributes(XmlNode1.SelectSingleNode("GeoCase"), "value", "1")

      ' Cleared first so that a GeoCase outside 1 to 9 never reuses the previous geometry object.
      _GeoValues = Nothing
      Select Case _GeoCase
        Case 1
          _GeoValues = New GeoValueCase1
        Case 2
          _GeoValues = New GeoValueCase2
        Case 3
          _GeoValues = New GeoValueCase3
        Case 4
          _GeoValues = New GeoValueCase4
        Case 5
          _GeoValues = New GeoValueCase5
        Case 6
          _GeoValues = New GeoValueCase6
        Case 7
          _GeoValues = New GeoValueCase7
        Case 8
          _GeoValues = New GeoValueCase8
        Case 9
          _GeoValues = New GeoValueCase9
      End Select
      ' The concrete class chosen above decides how the Values node is read.
      _GeoValues.Load(XmlNode1.SelectSingleNode("Values"))

      ' Without a Reinforcement child, the existing reinforcement object gets normal material and
      ' Cnom 25 instead of being reloaded.
      If XmlNode1.SelectSingleNode("Reinforcement") IsNot Nothing Then
        _Reinforcement.Load(XmlNode1.SelectSingleNode("Reinforcement"))
      Else
        _Reinforcement.Mat = Data_Reinforcement.eReinforcement.normal
        _Reinforcement.Cnom = 25
      End If

      XmlNode1 = xmlNode.SelectSingleNode("Loads")
      ConcreteDensity = SellaVia.Data.DataElement.GetAttributes(XmlNode1.SelectSingleNode("ConcreteDensity"), "value", "25")
      ' A Balustrade node is converted into four line loads. The list is cleared first so it holds
      ' exactly these four, whatever it held before.
      If XmlNode1.SelectSingleNode("Balustrade") IsNot Nothing Then
        Dim Balustrade As New Data_LoadBalustrade
        Balustrade.Load(XmlNode1.SelectSingleNode("Balustrade"))
        _LineLoadList.Clear()
        For i As Integer = 1 To 4
          Dim LineLoad As New LineLoad
          ' i=1 and 2 give horizontal loads H1 and H2; i=3 and 4 give vertical loads V1 and V2,
          ' since i-2 renumbers 3 to 1.
          If i < 3 Then
            LineLoad.Comment = "H" + i.ToString
            LineLoad.Direction = LoadDirection.Horizontal
          Else
            LineLoad.Comment = "V" + (i - 2).ToString
            LineLoad.Direction = LoadDirection.Vertical
          End If
          _LineLoadList.Add(LineLoad)
        Next

        ' H1 takes qh at the geometry's hh, H2 takes Zh at liZh and V1 takes Zv at liZv, while V2
        ' keeps the values of a new LineLoad. The CType requires _GeoValues to implement
        ' IGeoValue.
        _LineLoadList(0).Vq = Balustrade.qh
        _LineLoadList(0).eV = CType(_GeoValues, IGeoValue).hh
        _LineLoadList(1).Vq = Balustrade.Zh
        _LineLoadList(1).eV = Balustrade.liZh
        _LineLoadList(2).Vq = Balustrade.Zv
        _LineLoadList(2).eV = Balustrade.liZv
      Else
        ' Without a Balustrade node the saved list is loaded as is. GetXMLValues always writes
        ' this LineLoadList form, so a balustrade file is saved back as line loads.
        _LineLoadList.Load(XmlNode1.SelectSingleNode("LineLoadList"))
      End If

      Select Case _Norm
        Case eNorm.DIN, eNorm.NF, eNorm.ÖNORM
          _Wind = New Data_WindDIN
        Case eNorm.SIA
          _Wind = New Data_WindSIA
      End Select
      ' Wind, load case combination, holm and flower box loads, and DeltaT all come from the Loads
      ' node, not from the element node.
      _Wind.Load(XmlNode1.SelectSingleNode("Wind"))
      _LoadCaseCombination.Load(XmlNode1.SelectSingleNode("LoadCaseCombination"))

      _HolmLastCase.Load(XmlNode1.SelectSingleNode("HolmLastCase"))
      _FlowerBoxLoad.Load(XmlNode1.SelectSingleNode("FlowerBoxLoad"))
      _DeltaT = SellaVia.Data.DataElement.GetAttributes(XmlNode1.SelectSingleNode("DeltaT"), "value", "15")

      ' BRA settings sit directly under the element node. Their three result strings below come
      ' from Results, because Data_BRA.Load does not read them.
      _BRA.Load(xmlNode.SelectSingleNode("BRA"))

      XmlNode1 = xmlNode.SelectSingleNode("Results")
      _BRA.Marking = SellaVia.Data.DataElement.GetAttributes(XmlNode1.SelectSingleNode("Marking"), "value", "")
      _BRA.ArticleNumber = SellaVia.Data.DataElement.GetAttributes(XmlNode1.SelectSingleNode("ArticleNumber"), "value", "")
      _BRA.RecommendedFixing = SellaVia.Data.DataElement.GetAttributes(XmlNode1.SelectSingleNode("RecommendedFixing"), "value", "")

    End If
  End Sub

  ''' <summary>
  ''' Returns sibling elements with no enclosing root, in the layout SetXMLValues reads. GeoValue
  ''' and Wind must be set beforehand because both are called without a check.
  ''' </summary>
  Public Overrides Function GetXMLValues() As String
    Dim xmlString As String = ""

    With Me
      ' Position and PosBem pass through SecurityElement.Escape, so a quote or ampersand becomes
      ' an entity. Numbers such as ConcreteDensity use the current culture, so 25.5 may be written
      ' as 25,5. Marking, ArticleNumber and RecommendedFixing belong to _BRA but are written under
      ' Results.
      xmlString = ("<Position value=""" & Security.SecurityElement.Escape(MyBase.Position.ToString) & """ />" & _
                  "<PosBem value=""" & Security.SecurityElement.Escape(._PosBem.ToString) & """ />" & _
                  "<Anzahl value=""" & ._Anzahl.ToString & """ />" & _
                  "<Parameter>" & _
                  "<Norm value=""" & ._Norm.ToString & """ />" & _
                  "<TypeDesignExamination value=""" & ._TypeDesignExamination.ToString & """ />" & _
                  "</Parameter>" & _
                  "<Geometry>" & _
                  "<GeoCase value=""" & ._GeoCase.ToString & """ />" & _
                  ._GeoValues.GetXML() & _
                  ._Reinforcement.GetXML() & _
                  "</Geometry>" & _
                  "<Loads>" &
                  $"<ConcreteDensity value=""{ConcreteDensity}""/>" &
                  ._LineLoadList.GetXML() & _
                  ._Wind.GetXML() & _
                  ._LoadCaseCombination.GetXML() & _
                  ._HolmLastCase.GetXML() & _
                  ._FlowerBoxLoad.GetXML() & _
                  "<DeltaT value=""" & ._DeltaT.ToString & """ />" & _
                  "</Loads>" & _
                  ._BRA.GetXML() & _
                  "<Results>" & _
                  "<Marking value=""" & ._BRA.Marking & """ />" & _
                  "<ArticleNumber value=""" & ._BRA.ArticleNumber & """ />" & _
                  "<RecommendedFixing value=""" & ._BRA.RecommendedFixing & """ />" & _
                  "</Results>")
    End With

    Return xmlString
  End Function

#Region " IDisposable Support "
  ''' <summary>
  ''' Nothing is released; the instance remains fully usable after Dispose.
  ''' </summary>
  Public Sub Dispose() Implements IDisposable.Dispose
  End Sub
#End Region

  ''' <summary>
  ''' Derives the joint value from the base plate row of the selected BRA: BRA_NONE uses row 0,
  ''' otherwise Selected minus 1 is used, so BRA_3 reads row 2. Adjust types add the screw's m plus
  ''' 10 to t_Fp before dividing by 10; standard types divide t_Fp alone.
  ''' </summary>
  Public Function GetJoint() As Single
    Dim Joint As Single = 2
    Dim BRARow As BasePlate.BRARow
    If _BRA.Selected = Data_BRA.eBRA.BRA_NONE Then
      BRARow = BRAData.Obj.BasePlate(0)
    Else
      BRARow = BRAData.Obj.BasePlate(_BRA.Selected - 1)
    End If
    If _BRA.Type = Data_BRA.eBRAType.Adjust Then
      ' The screw key is the part of Screw from its first M, so 4xM16 becomes M16; Screw must
      ' contain an M, and the key must exist in ScrewGeo. Example: m=13 and t_Fp=20 give
      ' (13+20+10)/10 = 4.3.
      Joint = ((CType(BRAData.Obj.ScrewGeo.Rows.Find(BRARow.Screw.Substring(BRARow.Screw.IndexOf("M"))), ScrewGeo.ScrewRow)).m + BRARow.t_Fp + 10) / 10
    Else
      ' Example: t_Fp=20 gives 2.0.
      Joint = BRARow.t_Fp / 10
    End If
    Return Joint
  End Function
#End Region


End Class
