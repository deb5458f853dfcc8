''' <summary>
''' Keeps calculation tables loaded from XML resources embedded in the assembly, shared through one
''' instance, Obj. The constructor sets the four settings directly and then calls SetValues, which
''' loads every table. The private loaders build resource names from those settings, so the fields
''' must be set before any loader runs. The Norm, TypeDesignExamination and HighGradeReinforcement
''' setters reload only the tables whose names depend on that setting; all but Norm then raise a
''' change event. BuiltInTolerance only stores its value and raises its event.
''' </summary>
Public Class BRAData
#Region "Singleton"
    ''' <summary>
    ''' Created the first time the class is used. ArtNum reads the exam setting through this
    ''' instance.
    ''' </summary>
    Public Shared Obj As New BRAData
#End Region

#Region "private elements"
    Private _Norm As Data_Element.eNorm
    Private _TypeDesignExamination As eTypeDesignExamination
    Private _BuiltInTolerance As Double
    Private _HighGradeReinforcement As Boolean

    ''' <summary>
    ''' Each table field is replaced with a table from a newly created dataset on every reload. A
    ''' caller holding an earlier table therefore keeps the old data.
    ''' </summary>
    Private _dtProfileGeo As ProfileGeo.BRADataTable
    Private _dtSectionProperties As SectionProperties.BRADataTable
    Private _dtResistance As Resistance.BRADataTable
    Private _dtBalustrade As Balustrade.BRADataTable
    Private _dtBasePlate As BasePlate.BRADataTable
    Private _dtBearingData As BearingData.BRADataTable
    Private _dtTemperature As Temperature.BRADataTable
    Private _dtBRALength As BRALength.BRADataTable
    Private _dtRailGeo As RailGeo.RailDataTable
    Private _dtHSScrewGeo As HSScrewGeo.HSScrewDataTable
    Private _dtScrewGeo As ScrewGeo.ScrewDataTable

#End Region

#Region "Properties"
    ''' <summary>
    ''' These events fire only when a setter receives a different value, and only after that
    ''' setter's dependent tables have been reloaded.
    ''' </summary>
    Public Event TypeDesignExaminationChanged(ByVal Sender As Object, ByVal e As EventArgs)
    Public Event BuiltInToleranceChanged(ByVal Sender As Object, ByVal e As EventArgs)
    Public Event HighGradeReinforcementChanged(ByVal Sender As Object, ByVal e As EventArgs)
    Public Property Norm() As Data_Element.eNorm
        Get
            Return _Norm
        End Get
        Set(ByVal value As Data_Element.eNorm)
            ' A new norm changes the resistance, length, balustrade and temperature resource
            ' names, so these four are reloaded. No event is raised.
            If _Norm <> value Then
                _Norm = value
                SetValuesBRAResistance()
                SetValuesBRALength()
                SetValuesBalustrade()
                SetValuesBRATemperatur()

            Else
                _Norm = value
            End If

        End Set
    End Property

    Public Property BuiltInTolerance() As Double
        Get
            Return _BuiltInTolerance
        End Get
        Set(ByVal value As Double)
            ' No table depends on the tolerance, so a change only stores the value and raises the
            ' event.
            If _BuiltInTolerance <> value Then
                _BuiltInTolerance = value
                RaiseEvent BuiltInToleranceChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    Public ReadOnly Property ProfilGeo() As ProfileGeo.BRADataTable
        Get
            Return _dtProfileGeo
        End Get
    End Property
    Public ReadOnly Property SectionProperties() As SectionProperties.BRADataTable
        Get
            Return _dtSectionProperties
        End Get
    End Property
    Public ReadOnly Property Resistance() As Resistance.BRADataTable
        Get
            Return _dtResistance
        End Get
    End Property
    Public ReadOnly Property Balustrade() As Balustrade.BRADataTable
        Get
            Return _dtBalustrade
        End Get
    End Property
    Public ReadOnly Property BasePlate() As BasePlate.BRADataTable
        Get
            Return _dtBasePlate
        End Get
    End Property
    Public ReadOnly Property Bearing() As BearingData.BRADataTable
        Get
            Return _dtBearingData
        End Get
    End Property
    Public ReadOnly Property Temperature() As Temperature.BRADataTable
        Get
            Return _dtTemperature
        End Get
    End Property
    Public ReadOnly Property Length() As BRALength.BRADataTable
        Get
            Return _dtBRALength
        End Get
    End Property
    Public ReadOnly Property RailGeo() As RailGeo.RailDataTable
        Get
            Return _dtRailGeo
        End Get
    End Property
    Public ReadOnly Property HSScrewGeo() As HSScrewGeo.HSScrewDataTable
        Get
            Return _dtHSScrewGeo
        End Get
    End Property
    Public ReadOnly Property ScrewGeo() As ScrewGeo.ScrewDataTable
        Get
            Return _dtScrewGeo
        End Get
    End Property

    Public Property TypeDesignExamination() As eTypeDesignExamination
        Get
            Return _TypeDesignExamination
        End Get
        Set(ByVal value As eTypeDesignExamination)
            ' SetValues reloads every table before the event fires, so handlers already see the
            ' tables for the new exam. ArtNum.SetValues also reads this setting, but nothing in
            ' this class calls it.
            If _TypeDesignExamination <> value Then
                _TypeDesignExamination = value
                SetValues()
                RaiseEvent TypeDesignExaminationChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    Public Property HighGradeReinforcement() As Boolean
        Get
            Return _HighGradeReinforcement
        End Get
        Set(ByVal value As Boolean)
            ' Only the balustrade and temperature resource names carry the A4 prefix, so only
            ' these two tables reload.
            If _HighGradeReinforcement <> value Then
                _HighGradeReinforcement = value
                SetValuesBalustrade()
                SetValuesBRATemperatur()
                RaiseEvent HighGradeReinforcementChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property
#End Region

    Public Sub New()
        ' Fields are assigned directly rather than through the properties, so no partial reload or
        ' event fires before SetValues loads everything once.
        _Norm = Data_Element.eNorm.DIN
        _TypeDesignExamination = eTypeDesignExamination.BRA_2005
        _BuiltInTolerance = 0.0
        _HighGradeReinforcement = False
        SetValues()
    End Sub

    ''' <summary>
    ''' The resource name is BRA.Balustrade plus the exam suffix, with A4 prepended for high-grade
    ''' reinforcement and _FR appended for NF. For example, BRA_2002 with high grade under NF gives
    ''' BRA.BalustradeA4_2002_FR.xml. Other norms, ÖNORM included, add no norm suffix.
    ''' </summary>
    Private Sub SetValuesBalustrade()
        Dim Ext As String = String.Empty
        Select Case _TypeDesignExamination
            Case eTypeDesignExamination.BRA_2005
                Ext = ""
            Case eTypeDesignExamination.BRA_2002
                Ext = "_2002"
        End Select
        If _HighGradeReinforcement Then Ext = "A4" & Ext
        Select Case _Norm
            Case Data_Element.eNorm.NF
                Ext &= "_FR"
        End Select
        ' The typed dataset defines the schema. After ReadXml, its first table becomes the
        ' balustrade table.
        Dim ds As New Balustrade
        ds.ReadXml(System.Reflection.Assembly.GetExecutingAssembly().GetManifestResourceStream(String.Format("BRA.Balustrade{0}.xml", Ext)))
        _dtBalustrade = ds.Tables(0)
    End Sub

    ''' <summary>
    ''' Loads the exam-dependent tables itself and delegates resistance, balustrade, temperature and
    ''' length to helpers that also depend on norm or reinforcement. RailGeo, HSScrewGeo and
    ''' ScrewGeo use fixed resource names that no setting affects.
    ''' </summary>
    Private Sub SetValues()
        Dim Ext As String = String.Empty
        Select Case _TypeDesignExamination
            Case eTypeDesignExamination.BRA_2005
                Ext = ""
            Case eTypeDesignExamination.BRA_2002
                Ext = "_2002"
        End Select

        Dim dsProfileGeo As New ProfileGeo
        ' GetExecutingAssembly returns this assembly, so every XML file has to be embedded in it
        ' under the BRA. prefix; for example, BRA_2002 reads BRA.ProfileGeo_2002.xml.
        dsProfileGeo.ReadXml(System.Reflection.Assembly.GetExecutingAssembly().GetManifestResourceStream(String.Format("BRA.ProfileGeo{0}.xml", Ext)))
        _dtProfileGeo = dsProfileGeo.Tables(0)

        Dim dssectionProperties As New SectionProperties
        dssectionProperties.ReadXml(System.Reflection.Assembly.GetExecutingAssembly().GetManifestResourceStream(String.Format("BRA.SectionProperties{0}.xml", Ext)))
        _dtSectionProperties = dssectionProperties.Tables(0)
        SetValuesBRAResistance()
        SetValuesBalustrade()
        Dim ds As New BasePlate
        ds.ReadXml(System.Reflection.Assembly.GetExecutingAssembly().GetManifestResourceStream(String.Format("BRA.BasePlate{0}.xml", Ext)))
        _dtBasePlate = ds.Tables(0)

        Dim ds1 As New BearingData
        ds1.ReadXml(System.Reflection.Assembly.GetExecutingAssembly().GetManifestResourceStream(String.Format("BRA.BearingData{0}.xml", Ext)))
        _dtBearingData = ds1.Tables(0)
        SetValuesBRATemperatur()
        SetValuesBRALength()

        Dim ds4 As New RailGeo
        ds4.ReadXml(System.Reflection.Assembly.GetExecutingAssembly().GetManifestResourceStream("BRA.RailGeo.xml"))
        _dtRailGeo = ds4.Tables(0)

        Dim ds5 As New HSScrewGeo
        ds5.ReadXml(System.Reflection.Assembly.GetExecutingAssembly().GetManifestResourceStream("BRA.HSScrewGeo.xml"))
        _dtHSScrewGeo = ds5.Tables(0)

        Dim ds6 As New ScrewGeo
        ds6.ReadXml(System.Reflection.Assembly.GetExecutingAssembly().GetManifestResourceStream("BRA.ScrewGeo.xml"))
        _dtScrewGeo = ds6.Tables(0)
    End Sub
    Private Sub SetValuesBRALength()
        Dim Ext As String = String.Empty

        Select Case _TypeDesignExamination
            Case eTypeDesignExamination.BRA_2005
                Ext = ""
            Case eTypeDesignExamination.BRA_2002
                Ext = "_2002"
        End Select

        Dim ds3 As New BRALength
        ' DIN, ÖNORM and NF share the exam-specific length file, while SIA always reads
        ' BRA.BRALength_CH.xml whatever the exam. For any other norm, nothing is read before the
        ' first table is taken.
        Select Case _Norm
            Case Data_Element.eNorm.DIN, Data_Element.eNorm.ÖNORM, Data_Element.eNorm.NF
                ds3.ReadXml(System.Reflection.Assembly.GetExecutingAssembly().GetManifestResourceStream(String.Format("BRA.BRALength{0}.xml", Ext)))
            Case Data_Element.eNorm.SIA
                ds3.ReadXml(System.Reflection.Assembly.GetExecutingAssembly().GetManifestResourceStream(String.Format("BRA.BRALength{0}.xml", "_CH")))
        End Select
        _dtBRALength = ds3.Tables(0)
    End Sub
    Private Sub SetValuesBRAResistance()
        Dim Ext As String = String.Empty
        Dim ds2 As Resistance
        Select Case _TypeDesignExamination
            Case eTypeDesignExamination.BRA_2005
                Ext = ""
            Case eTypeDesignExamination.BRA_2002
                Ext = "_2002"
        End Select
        ds2 = New Resistance
        ' Only SIA uses the exam suffix. DIN always reads one fixed file, and ÖNORM and NF both
        ' read BRA.Resistance_AT.xml, so switching the exam under DIN leaves this table's source
        ' unchanged.
        Select Case _Norm
            Case Data_Element.eNorm.DIN
                ds2.ReadXml(System.Reflection.Assembly.GetExecutingAssembly().GetManifestResourceStream(String.Format("BRA.Resistance{0}.xml", "_LGA_2025")))
            Case Data_Element.eNorm.SIA
                ds2.ReadXml(System.Reflection.Assembly.GetExecutingAssembly().GetManifestResourceStream(String.Format("BRA.Resistance{0}.xml", Ext)))
            Case Data_Element.eNorm.ÖNORM, Data_Element.eNorm.NF
                ds2.ReadXml(System.Reflection.Assembly.GetExecutingAssembly().GetManifestResourceStream(String.Format("BRA.Resistance{0}.xml", "_AT")))
        End Select
        _dtResistance = ds2.Tables(0)
    End Sub
    ''' <summary>
    ''' Builds the name the same way as the balustrade loader, except that ÖNORM adds _AT. For
    ''' example, BRA_2005 with high grade under ÖNORM gives BRA.TemperatureA4_AT.xml, and BRA_2002
    ''' without high grade under DIN gives BRA.Temperature_2002.xml.
    ''' </summary>
    Private Sub SetValuesBRATemperatur()
        Dim Ext As String = String.Empty
        Select Case _TypeDesignExamination
            Case eTypeDesignExamination.BRA_2005
                Ext = ""
            Case eTypeDesignExamination.BRA_2002
                Ext = "_2002"
        End Select
        If _HighGradeReinforcement Then Ext = "A4" & Ext
        Select Case _Norm
            Case Data_Element.eNorm.ÖNORM
                Ext &= "_AT"
            Case Data_Element.eNorm.NF
                Ext &= "_FR"
        End Select
        Dim ds5 As New Temperature
        ds5.ReadXml(System.Reflection.Assembly.GetExecutingAssembly().GetManifestResourceStream(String.Format("BRA.Temperature{0}.xml", Ext)))
        _dtTemperature = ds5.Tables(0)
    End Sub
End Class
