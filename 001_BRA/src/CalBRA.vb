' Sizes a BRA element for the element held in DataElement. It checks the spans, derives one
' support factor per bearing from a beam model, builds load cases and norm-dependent load
' combinations for each bearing, and then tests candidate types until one passes the resistance,
' fastening-force, geometry and length checks. ClassCalculation runs the stages in a fixed order
' and raises a progress event after each one. All stages share the _Bearing list: CalBeam rebuilds
' it, the load-case and combination steps fill each bearing's LoadCase and LoadCombi lists, and
' selection writes utilisation, forces and deflections back into those entries. Results are
' exposed through read-only properties and are also written into DataElement.BRA.
Imports System.ComponentModel
Imports System.Drawing
Imports SellaVia

Public Class CalBRA
    Inherits CalculationBasis

    Protected locPosition As String = "Position"
    Protected locAnzahl As Integer

    ''' <summary>
    ''' Input for every stage. Setting it through the property also hands it to _CalPolygon, so the
    ''' polygon always reads the same element.
    ''' </summary>
    Private _DataElement As Data_Element
    ''' <summary>
    ''' Supplies the section values that the load cases and MaxDeformation read (AF, XsS, Bounds,
    ''' BP). SetValues must run before those are used.
    ''' </summary>
    Private _CalPolygon As New CalPolygon
    ''' <summary>
    ''' Starts at 5 but is overwritten by CheckInputValues with DistancePressuresupport before any
    ''' load is built. It is then added to every lever arm that the load cases and selection
    ''' compute.
    ''' </summary>
    Private _aR As Double = 5
    ''' <summary>
    ''' Holds one entry per support reaction. CalBeam clears and refills it, so its count always
    ''' matches _VzFac after a calculation.
    ''' </summary>
    Private _Bearing As New BearingList
    ''' <summary>
    ''' The type that passed selection. It is set back to BRA_NONE when the design fails, while
    ''' _LastCalculateBRA keeps the last type that was tried.
    ''' </summary>
    Private _SelectedBRA As Data_BRA.eBRA
    Private _LastCalculateBRA As Data_BRA.eBRA
    Private _MaxInternalForcesCombi As New InternalForces
    ''' <summary>
    ''' Reset to the candidate's Mpl_yd for each type tried, then lowered to the smallest reduced
    ''' moment Myns met in the Case Else interaction branch.
    ''' </summary>
    Private _MinMyx As Double
    ''' <summary>
    ''' Highest utilisation found for the current candidate. _MaxSR_Combi and _MaxBRA hold the
    ''' combination index and the bearing index that produced it; Clear sets both to -1.
    ''' </summary>
    Private _MaxSR As Double
    Private _MaxSR_Combi As Integer
    Private _MaxBRA As Integer
    ''' <summary>
    ''' Length picked by SelectBRALength, on the scale of the length table rows; it is -1 when no
    ''' row fits. _BRACurrentMaxLength keeps the last length looked at, so a lever can still be
    ''' computed after a failed pick.
    ''' </summary>
    Private _BRALength As Double
    Private _BRACurrentMaxLength As Double
    ''' <summary>
    ''' Governing fastening forces. _D and _Z are the values with the largest magnitude over the
    ''' ordinary combinations, negD is the most negative D, posZ is the most positive Z, and _Dk/_Zk
    ''' are the matching values for the trailing buckling combinations.
    ''' </summary>
    Private _D As Double
    Private _Z As Double
    Private negD As Double
    Private posZ As Double
    Private _Dk As Double
    Private _Zk As Double
    ''' <summary>
    ''' Largest |Vz| over the ordinary combinations, as computed at the end of selection.
    ''' </summary>
    Private _maxVz As Double
    ''' <summary>
    ''' _li is the lever used to derive Mi = My - li*Vz; _liForF is the lever used in the deflection
    ''' formulas and in the allowed value liForF/15.
    ''' </summary>
    Private _li As Double
    Private _liForF As Double
    ''' <summary>
    ''' _f ends as the largest deflection over the buckling combinations; _fzul is the limit that
    ''' belongs to it.
    ''' </summary>
    Private _f As Double
    Private _fzul As Double
    ''' <summary>
    ''' Filled by MaxDeformation from the rotated polygon points: _dxy holds the largest
    ''' displacements and _hdxy the offsets from the base point that go with them.
    ''' </summary>
    Private _dxy As New PointF(0, 0)
    Private _hdxy As New PointF(0, 0)
    Public ReadOnly Property MaxVz() As Double
        Get
            Return _maxVz
        End Get
    End Property
    Private _Wind As Wind
    Private _ArtNum As New ArtNum
    ''' <summary>
    ''' One load factor per bearing, in the order of _Bearing. CalLoadCases2015 multiplies every
    ''' load by it.
    ''' </summary>
    Private _VzFac As New ArrayList
    ''' <summary>
    ''' Governing combinations for output. Selection fills it with copies, swaps in maxima by slot,
    ''' prunes it and appends the governing buckling combination.
    ''' </summary>
    Private _DefiniteForces As New InternalForcesList
    Public ReadOnly Property DefiniteForces() As InternalForcesList
        Get
            Return _DefiniteForces
        End Get
    End Property
    ''' <summary>
    ''' Set by CheckGeometry when a weld-to-reinforcement warning is issued; reset only by Clear.
    ''' </summary>
    Private _BendToReinforcement As Boolean = False
    Public ReadOnly Property BendToReinforcement() As Boolean
        Get
            Return _BendToReinforcement
        End Get
    End Property
    ''' <summary>
    ''' Lets Clear do its full reset only once per calculation. ClassCalculation sets it back to
    ''' True at the end of every run.
    ''' </summary>
    Private _DoClear As Boolean = True

    Public ReadOnly Property ArtNum() As ArtNum
        Get
            Return _ArtNum
        End Get
    End Property
    Public ReadOnly Property Wind() As Wind
        Get
            Return _Wind
        End Get
    End Property
    Public ReadOnly Property MaxSR() As Double
        Get
            Return _MaxSR
        End Get
    End Property
    Public ReadOnly Property MaxSR_Combi() As Integer
        Get
            Return _MaxSR_Combi
        End Get
    End Property
    Public ReadOnly Property MaxBRA() As Integer
        Get
            Return _MaxBRA
        End Get
    End Property
    Public ReadOnly Property MinMyx() As Double
        Get
            Return _MinMyx
        End Get
    End Property
    Public ReadOnly Property D() As Double
        Get
            Return _D
        End Get
    End Property
    Public ReadOnly Property Dk() As Double
        Get
            Return _Dk
        End Get
    End Property
    Public ReadOnly Property Neg_D() As Double
        Get
            Return negD
        End Get
    End Property
    Public ReadOnly Property Z() As Double
        Get
            Return _Z
        End Get
    End Property
    Public ReadOnly Property Zk() As Double
        Get
            Return _Zk
        End Get
    End Property
    Public ReadOnly Property Pos_Z() As Double
        Get
            Return posZ
        End Get
    End Property
    ''' <summary>
    ''' Comment text (the formula) of the combination that produced posZ.
    ''' </summary>
    Private posZKombi As String = ""
    Public ReadOnly Property Pos_ZKombi() As String
        Get
            Return posZKombi
        End Get
    End Property
    Public ReadOnly Property li() As Double
        Get
            Return _li
        End Get
    End Property
    Public ReadOnly Property f() As Double
        Get
            Return _f
        End Get
    End Property
    Public ReadOnly Property fzul() As Double
        Get
            Return _fzul
        End Get
    End Property
    Public ReadOnly Property MaxInternalForcesCombi() As InternalForces
        Get
            Return _MaxInternalForcesCombi
        End Get
    End Property
    Public ReadOnly Property SelectedBRA() As Data_BRA.eBRA
        Get
            Return _SelectedBRA
        End Get
    End Property
    Public ReadOnly Property LastCalculateBRA() As Data_BRA.eBRA
        Get
            Return _LastCalculateBRA
        End Get
    End Property
    <TypeConverter(GetType(System.ComponentModel.ExpandableObjectConverter))>
    Public Property DataElement() As Data_Element
        Get
            Return _DataElement
        End Get
        Set(value As Data_Element)
            ' The polygon must follow the element, otherwise SetValues would read old geometry.
            _DataElement = value
            _CalPolygon.DataElement = _DataElement
        End Set
    End Property
    <TypeConverter(GetType(System.ComponentModel.ExpandableObjectConverter))>
    Public ReadOnly Property msgList() As MessageLIST
        Get
            Return _msgList
        End Get
    End Property
    <TypeConverter(GetType(System.ComponentModel.ExpandableObjectConverter))>
    Public ReadOnly Property CalPolygon() As CalPolygon
        Get
            Return _CalPolygon
        End Get
    End Property
    Public ReadOnly Property Ok() As Boolean
        Get
            Return _Ok
        End Get
    End Property
    <TypeConverter(GetType(System.ComponentModel.ExpandableObjectConverter))>
    Public ReadOnly Property Bearing() As BearingList
        Get
            Return _Bearing
        End Get
    End Property
    Public ReadOnly Property dxyBalustrade() As PointF
        Get
            Return _dxy
        End Get
    End Property
    Public ReadOnly Property hdxyBalustrade() As PointF
        Get
            Return _hdxy
        End Get
    End Property
    ''' <summary>
    ''' Collects errors and warnings. CheckInputValues decides _Ok from its error count, so it has
    ''' to be empty at the start of a run; Clear empties it.
    ''' </summary>
    Private _msgList As New MessageLIST
    Private _Ok As Boolean

    ''' <summary>
    ''' Handlers receive the total step count at start and the current step number after each stage.
    ''' </summary>
    Public Delegate Sub CalculationStartedHandler(ByVal sender As Object, ByVal e As CalculationStartedEventArgs)
    Public Delegate Sub CalculationStepChangedHandler(ByVal sender As Object, ByVal e As CalculationStepChangedEventArgs)

    Public Event CalculationStarted As CalculationStartedHandler
    Public Event CalculationStepChanged As CalculationStepChangedHandler
    Public Event DoClear(ByVal sender As Object, ByVal e As EventArgs)

    Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Shared language object. Its Changed event is the only caller of SetLanguage, so the texts
    ''' below are filled when that event fires.
    ''' </summary>
    Private WithEvents _Language As Language = Language.Obj
    ''' <summary>
    ''' Upper bound 15 gives 16 texts, loaded from the keys msgText_1 to msgText_16 and used by
    ''' index in the checks.
    ''' </summary>
    Private _msgText(15) As String
    Private _txtIFLC As String
    ''' <summary>
    ''' Upper bound 10 gives 11 texts, one for each load case created in InitLoadCases (indices 0 to
    ''' 10).
    ''' </summary>
    Private _txtIF_LC(10) As String
    Private Sub _Language_Changed(ByVal Sender As Object, ByVal e As EventArgs) Handles _Language.Changed
        SetLanguage()
    End Sub
    ''' <summary>
    ''' Loads the "Calculation" section, reads the numbered keys starting at suffix 1 into the
    ''' zero-based arrays, and then clears the loaded section again.
    ''' </summary>
    Private Sub SetLanguage()
        With _Language
            .Load("Calculation")
            For i As Integer = 0 To _msgText.GetUpperBound(0)
                _msgText(i) = .GetString("msgText_" & CStr(i + 1))
            Next
            _txtIFLC = .GetString("txtIF_LC")
            For i As Integer = 0 To _txtIF_LC.GetUpperBound(0)
                _txtIF_LC(i) = .GetString("txtIF_LC_" & CStr(i + 1))
            Next
            .Clear()
        End With
    End Sub


    ''' <summary>
    ''' The count passed here must match the number of OnCurrentLoadCombinationChanged calls that
    ''' follow; ClassCalculation passes 5 and reports steps 1 to 5.
    ''' </summary>
    Protected Sub OnCalculationStarted(CountSteps As Integer)
        RaiseEvent CalculationStarted(Me, New CalculationStartedEventArgs(CountSteps))
    End Sub

    Protected Sub OnCurrentLoadCombinationChanged(ByVal CurrentStep As Integer)
        RaiseEvent CalculationStepChanged(Me, New CalculationStepChangedEventArgs(CurrentStep))
    End Sub

    ''' <summary>
    ''' Messages and _Ok are reset on every call. The result fields and the bearing data are reset
    ''' only when _DoClear is True, that is, on the first Clear after a calculation, which then
    ''' raises DoClear and disarms the flag.
    ''' </summary>
    Public Sub Clear()
        _Ok = False
        _msgList.Clear()
        If _DoClear Then
            ' Clears each bearing's content but keeps the list itself; CalBeam replaces the list
            ' during the next calculation.
            For i1 As Integer = 0 To _Bearing.Count - 1
                _Bearing(i1).Clear()
            Next
            _SelectedBRA = Data_BRA.eBRA.BRA_NONE
            _BRALength = -1
            _MaxSR_Combi = -1
            _MaxBRA = -1
            _D = 0
            _Z = 0
            _Dk = 0
            _Zk = 0
            negD = 0
            posZ = 0
            _BendToReinforcement = False
            RaiseEvent DoClear(Me, EventArgs.Empty)
            _DoClear = False
        End If
    End Sub
    ''' <summary>
    ''' Checks that the spans fit the element length and also loads _aR, which the load cases need.
    ''' It returns _Ok, which ClassCalculation sets to True just before the call, so only errors
    ''' added here or earlier make it False.
    ''' </summary>
    Private Function CheckInputValues() As Boolean
        Dim lc As Double
        _aR = _DataElement.GeoValue.DistancePressuresupport
        ' The sum starts with both overhangs and then adds each span. For l = 500, lleft = 50,
        ' lright = 50 and spans 200 and 200, lc is 500.
        lc = _DataElement.GeoValue.lleft + _DataElement.GeoValue.lright
        Dim limit As Double = 30.0#
        Dim DoWarning As Boolean = False
        For i As Integer = 0 To _DataElement.GeoValue.lSpan.Count - 1
            lc += CDbl(_DataElement.GeoValue.lSpan(i))
            ' Any span below 30 triggers the message; the text gets "30.0 cm" filled in.
            If CDbl(_DataElement.GeoValue.lSpan(i)) < limit Then DoWarning = True
            ' A zero or negative span forces lc to ten times l and stops the loop, which always
            ' exceeds the 1% tolerance below and so reports the span error.
            If CDbl(_DataElement.GeoValue.lSpan(i)) <= 0 Then
                lc = _DataElement.GeoValue.l * 10
                Exit For
            End If
        Next

        ' Allows 1% over l. With l = 500 the sum may reach 505; a sum of 506 is an error.
        If lc > _DataElement.GeoValue.l * 1.01 Then
            _msgList.SetError(_msgText(0)) ': "Stützweiten nicht korrekt!"
        End If
        If DoWarning Then
            ' Issued through SetError, so a short span also makes the check fail.
            _msgList.SetError(String.Format(_msgText(5), CStr(limit.ToString("N1") & " cm")))
        End If
        If _msgList.Errors.Count > 0 Then _Ok = False
        Return _Ok
    End Function

    ''' <summary>
    ''' Runs the whole design. Each stage relies on the previous one: the polygon values feed the
    ''' loads, CalLoadCases2015 rebuilds _Bearing through CalBeam, so combinations can only be
    ''' created afterwards, and selection needs the evaluated combinations.
    ''' </summary>
    Protected Overrides Sub ClassCalculation()
        _Ok = True
        ' Marks the run as automatic until Selection2015 stores the number of the type it ended
        ' on.
        _LastCalculateBRA = Data_BRA.eBRA.BRA_Auto
        If CheckInputValues() Then
            OnCalculationStarted(5)
            ' Must come before the load cases, which read AF, XsS and Bounds from the polygon.
            _CalPolygon.SetValues()
            OnCurrentLoadCombinationChanged(1)
            CalLoadCases2015()
            OnCurrentLoadCombinationChanged(2)
            InitLoadCombi()
            OnCurrentLoadCombinationChanged(3)
            CalLoadCombi()
            OnCurrentLoadCombinationChanged(4)
            Selection2015()
            OnCurrentLoadCombinationChanged(5)
        End If
        ' Arms the next Clear for a full reset. This runs whether or not the input check passed.
        _DoClear = True
        _msgList.Update()
    End Sub
    ''' <summary>
    ''' Adds 11 load cases to every bearing, named from _txtIFLC plus the number i1+1 and the
    ''' matching _txtIF_LC text. Combination formulas refer to them as L1 to L11, so index 0 is L1.
    ''' It has to run after CalBeam, which creates the bearings.
    ''' </summary>
    Private Sub InitLoadCases()
        Dim cF As InternalForces
        Dim cBRA As Bearing
        For i As Integer = 0 To _Bearing.Count - 1
            cBRA = _Bearing(i)
            For i1 As Integer = 0 To 10 'L0..L10
                cF = New InternalForces
                cF.Comment = String.Format("{0}{1}: {2}", _txtIFLC, CStr(i1 + 1).ToString, _txtIF_LC(i1))
                cBRA.LoadCase.Add(cF)
            Next
            cBRA = Nothing
        Next
    End Sub
    ''' <summary>
    ''' Derives one reaction factor per support from a unit load of 1 on the spans and overhangs,
    ''' divided by 100 for the beam model. With DoubleAnchors while BRAPlus is active every factor
    ''' is halved.
    ''' </summary>
    Private Sub CalBeam()
        Dim x1 As Double
        Dim L As Double
        Dim Pp As Double
        Dim lk As Double
        Dim lleft As Double
        Dim lright As Double
        Dim lkm As Double
        Dim beam As ContinuousBeam.Beam
        _VzFac.Clear()
        _Bearing.Clear()
        Dim fac As Double = IIf(BRAPlus.Obj.Active AndAlso _DataElement.BRA.DoubleAnchors, 0.5, 1)
        ' One span: the two reactions follow from static equilibrium of a uniform load over the
        ' whole length l, carried on supports set in by the overhangs.
        If _DataElement.GeoValue.lSpan.Count = 1 Then
            x1 = 0 'Stützweite S / l
            L = _DataElement.GeoValue.l
            Pp = 1# 'kN/m2
            lk = _DataElement.GeoValue.l / 100
            lleft = _DataElement.GeoValue.lleft / 100
            lright = _DataElement.GeoValue.lright / 100
            ' Distance between the two supports. Example l = 300, lleft = lright = 50: lk = 3,
            ' lleft = lright = 0.5, lkm = 2, L = 3.
            lkm = (lk - lleft - lright)
            L /= 100
            ' With those numbers: factor 0 = 3*1*(3-0-1.5-0.5)/2 = 1.5 and factor 1 =
            ' 3*(0+1.5-0.5)/2 = 1.5; together they carry the full 3.
            _VzFac.Add(
                fac * L * Pp * (lk - x1 - (L / 2) - lright) / lkm)
            _VzFac.Add(
                fac * L * Pp * (x1 + (L / 2) - lleft) / lkm)
            _Bearing.Add(New Bearing)
            _Bearing.Add(New Bearing)
        Else
            lleft = _DataElement.GeoValue.lleft / 100
            lright = _DataElement.GeoValue.lright / 100
            beam = New ContinuousBeam.Beam(_DataElement.GeoValue.lSpan.Count)
            For i As Integer = 0 To _DataElement.GeoValue.lSpan.Count - 1
                beam.SetL(i, CDbl(_DataElement.GeoValue.lSpan(i)) / 100)
            Next
            beam.AddLoad(New ContinuousBeam.PointLoad(0, lleft, 0))
            beam.AddLoad(New ContinuousBeam.MomentLoad(0, -(lleft ^ 2) / 2, 0))
            ' The right overhang acts at the far end of the last span, so the span's own length is
            ' passed as the position.
            beam.AddLoad(New ContinuousBeam.PointLoad(_DataElement.GeoValue.lSpan.Count - 1, lright, CDbl(_DataElement.GeoValue.lSpan(_DataElement.GeoValue.lSpan.Count - 1)) / 100))
            beam.AddLoad(New ContinuousBeam.MomentLoad(_DataElement.GeoValue.lSpan.Count - 1, (lright ^ 2) / 2, CDbl(_DataElement.GeoValue.lSpan(_DataElement.GeoValue.lSpan.Count - 1)) / 100))
            beam.G = 1 'kN/m3
            beam.Calculation()
            ' Runs to Count inclusive, because n spans have n+1 supports; each support gets a
            ' factor and a new bearing.
            For i As Integer = 0 To _DataElement.GeoValue.lSpan.Count
                _VzFac.Add(fac * (beam.Vz(i))) 'Last in kN/m2
                _Bearing.Add(New Bearing)
            Next
        End If
    End Sub

    ''' <summary>
    ''' Builds the load cases with the older layout, in which the self-weight of LineLoads 0 to 3 is
    ''' added to case 0 and Mi is not set. It shares wind selection, beam factors and case creation
    ''' with CalLoadCases2015.
    ''' </summary>
    Private Function CalLoadCases() As Boolean
        Dim geo As IGeoValue = _DataElement.GeoValue
        Dim cWind As Wind = Nothing
        ' Without direct input the wind model follows Norm. Only the four listed Norm values set
        ' cWind, and the wind cases below need it.
        If Not _DataElement.Wind.directInput Then
            Select Case _DataElement.Norm
                Case Data_Element.eNorm.DIN, Data_Element.eNorm.ÖNORM, Data_Element.eNorm.NF
                    cWind = New WindDIN(_DataElement)
                Case Data_Element.eNorm.SIA
                    cWind = New WindSIA(_DataElement)
            End Select
        Else
            cWind = New WindDirect(_DataElement)
        End If
        _Wind = cWind
        _DataElement.Wind.CalculationWind = cWind
        ' Converts the polygon area into a load per length using ConcreteDensity; every load case
        ' is then scaled by the bearing's factor.
        Dim Pp As Double = _CalPolygon.AF * _DataElement.ConcreteDensity / 10000 '[m²]*[kN/m³]/100 -> kN/m²
        Dim Vzfaktor As Double
        CalBeam()
        InitLoadCases()
        For i1 As Integer = 0 To _VzFac.Count - 1
            Vzfaktor = _VzFac(i1)

            'L0: Eigengewicht Last
            _Bearing(i1).LoadCase(0).Vz = Vzfaktor * Pp
            ' Self-weight acts at the polygon centroid, so the lever is the positive part of aB
            ' minus XsS plus _aR.
            _Bearing(i1).LoadCase(0).My = Vzfaktor * Pp * (Math.Max(geo.aB, 0) - _CalPolygon.XsS + _aR)
            'Kraft am Brüstungsfuss
            _Bearing(i1).LoadCase(0).N += Vzfaktor * _DataElement.LineLoads(0).Vg
            _Bearing(i1).LoadCase(0).My += Vzfaktor * _DataElement.LineLoads(0).Vg * _DataElement.LineLoads(0).eV
            _Bearing(i1).LoadCase(0).N += Vzfaktor * _DataElement.LineLoads(1).Vg
            _Bearing(i1).LoadCase(0).My += Vzfaktor * _DataElement.LineLoads(1).Vg * _DataElement.LineLoads(1).eV
            _Bearing(i1).LoadCase(0).Vz += Vzfaktor * _DataElement.LineLoads(2).Vg
            ' Line loads 2 and 3 carry Vz, and their lever is eV plus _aR plus the negative part
            ' of aB.
            _Bearing(i1).LoadCase(0).My += Vzfaktor * _DataElement.LineLoads(2).Vg * (_DataElement.LineLoads(2).eV + _aR + Math.Max(-geo.aB, 0))
            _Bearing(i1).LoadCase(0).Vz += Vzfaktor * _DataElement.LineLoads(3).Vg
            _Bearing(i1).LoadCase(0).My += Vzfaktor * _DataElement.LineLoads(3).Vg * (_DataElement.LineLoads(3).eV + _aR + Math.Max(-geo.aB, 0))

            'L1: Wind
            _Bearing(i1).LoadCase(1).N = -Vzfaktor * cWind.wd * _CalPolygon.Bounds.Height / 100
            _Bearing(i1).LoadCase(1).My = _Bearing(i1).LoadCase(1).N * (_CalPolygon.Bounds.Height / 2 - geo.d)
            _Bearing(i1).LoadCase(2).N = -Vzfaktor * cWind.ws * _CalPolygon.Bounds.Height / 100
            _Bearing(i1).LoadCase(2).My = _Bearing(i1).LoadCase(2).N * (_CalPolygon.Bounds.Height / 2 - geo.d)

            'L5: Hauptlasten
            _Bearing(i1).LoadCase(4).N = Vzfaktor * _DataElement.LineLoads(0).Vq
            _Bearing(i1).LoadCase(4).My = Vzfaktor * _DataElement.LineLoads(0).Vq * _DataElement.LineLoads(0).eV
            _Bearing(i1).LoadCase(5).N = Vzfaktor * _DataElement.LineLoads(1).Vq
            _Bearing(i1).LoadCase(5).My = Vzfaktor * _DataElement.LineLoads(1).Vq * _DataElement.LineLoads(1).eV
            _Bearing(i1).LoadCase(6).Vz = Vzfaktor * _DataElement.LineLoads(2).Vq
            _Bearing(i1).LoadCase(6).My = Vzfaktor * _DataElement.LineLoads(2).Vq * (_DataElement.LineLoads(2).eV + _aR + Math.Max(-geo.aB, 0))
            _Bearing(i1).LoadCase(7).Vz = Vzfaktor * _DataElement.LineLoads(3).Vq
            _Bearing(i1).LoadCase(7).My = Vzfaktor * _DataElement.LineLoads(3).Vq * (_DataElement.LineLoads(3).eV + _aR + Math.Max(-geo.aB, 0))
        Next i1
    End Function
    ''' <summary>
    ''' Fills the 11 load cases of every bearing from self-weight, wind, and LineLoads 0 to 4, each
    ''' scaled by the bearing's factor from _VzFac. Index 3 (L4) is not set here; selection later
    ''' writes the temperature moment Mz into it. Returns no value.
    ''' </summary>
    Private Function CalLoadCases2015() As Boolean
        Dim geo As IGeoValue = _DataElement.GeoValue
        Dim cWind As Wind = Nothing
        If Not _DataElement.Wind.directInput Then
            Select Case _DataElement.Norm
                Case Data_Element.eNorm.DIN, Data_Element.eNorm.ÖNORM, Data_Element.eNorm.NF
                    cWind = New WindDIN(_DataElement)
                Case Data_Element.eNorm.SIA
                    cWind = New WindSIA(_DataElement)
            End Select
        Else
            cWind = New WindDirect(_DataElement)
        End If
        _Wind = cWind
        _DataElement.Wind.CalculationWind = cWind
        ' Example: AF = 500 with ConcreteDensity = 25 gives 500*25/10000 = 1.25.
        Dim Pp As Double = _CalPolygon.AF * _DataElement.ConcreteDensity / 10000 '[m²]*[kN/m³]/100 -> kN/m²
        Dim Vzfaktor As Double
        ' Rebuilds _Bearing and _VzFac before InitLoadCases adds the fresh cases to the new
        ' bearings.
        CalBeam()
        InitLoadCases()
        For i1 As Integer = 0 To _VzFac.Count - 1
            Vzfaktor = _VzFac(i1)

            'L0: Eigengewicht Last
            _Bearing(i1).LoadCase(0).Vz = Vzfaktor * Pp
            ' Only Vz and My are set for self-weight; Mi for all cases is recomputed in selection
            ' as My - li*Vz.
            _Bearing(i1).LoadCase(0).My = Vzfaktor * Pp * (Math.Max(geo.aB, 0) - _CalPolygon.XsS + _aR)
            'L1: Wind
            _Bearing(i1).LoadCase(1).N = -Vzfaktor * cWind.wd * _CalPolygon.Bounds.Height / 100
            _Bearing(i1).LoadCase(1).My = _Bearing(i1).LoadCase(1).N * (_CalPolygon.Bounds.Height / 2 - geo.d)
            _Bearing(i1).LoadCase(1).Mi = _Bearing(i1).LoadCase(1).N * (_CalPolygon.Bounds.Height / 2 - geo.d)
            _Bearing(i1).LoadCase(2).N = -Vzfaktor * cWind.ws * _CalPolygon.Bounds.Height / 100
            _Bearing(i1).LoadCase(2).My = _Bearing(i1).LoadCase(2).N * (_CalPolygon.Bounds.Height / 2 - geo.d)
            _Bearing(i1).LoadCase(2).Mi = _Bearing(i1).LoadCase(2).N * (_CalPolygon.Bounds.Height / 2 - geo.d)
            'L5: Hauptlasten
            _Bearing(i1).LoadCase(4).N = Vzfaktor * _DataElement.LineLoads(0).Vq
            _Bearing(i1).LoadCase(4).My = Vzfaktor * _DataElement.LineLoads(0).Vq * _DataElement.LineLoads(0).eV
            _Bearing(i1).LoadCase(4).Mi = Vzfaktor * _DataElement.LineLoads(0).Vq * _DataElement.LineLoads(0).eV
            _Bearing(i1).LoadCase(5).N = Vzfaktor * _DataElement.LineLoads(1).Vq
            _Bearing(i1).LoadCase(5).My = Vzfaktor * _DataElement.LineLoads(1).Vq * _DataElement.LineLoads(1).eV
            _Bearing(i1).LoadCase(5).Mi = Vzfaktor * _DataElement.LineLoads(1).Vq * _DataElement.LineLoads(1).eV

            'L6: Wandlast ständig
            _Bearing(i1).LoadCase(6).Vz += Vzfaktor * _DataElement.LineLoads(2).Vg
            _Bearing(i1).LoadCase(6).My += Vzfaktor * _DataElement.LineLoads(2).Vg * (_DataElement.LineLoads(2).eV + _aR + Math.Max(-geo.aB, 0))
            _Bearing(i1).LoadCase(6).Mi += Vzfaktor * _DataElement.LineLoads(2).Vg * (_DataElement.LineLoads(2).eV - geo.k / 2 - geo.aB)
            'L7: Hilfslasten normal
            _Bearing(i1).LoadCase(7).N = Vzfaktor * _DataElement.LineLoads(3).Vg
            _Bearing(i1).LoadCase(7).My = Vzfaktor * _DataElement.LineLoads(3).Vg * (_DataElement.LineLoads(3).eV)
            _Bearing(i1).LoadCase(7).Mi = Vzfaktor * _DataElement.LineLoads(3).Vg * (_DataElement.LineLoads(3).eV)
            _Bearing(i1).LoadCase(8).N = Vzfaktor * _DataElement.LineLoads(3).Vq
            _Bearing(i1).LoadCase(8).My = Vzfaktor * _DataElement.LineLoads(3).Vq * (_DataElement.LineLoads(3).eV)
            _Bearing(i1).LoadCase(8).Mi = Vzfaktor * _DataElement.LineLoads(3).Vq * (_DataElement.LineLoads(3).eV)
            'L9: Wandlast normal, nls, kurzzeitig
            _Bearing(i1).LoadCase(9).Vz += Vzfaktor * _DataElement.LineLoads(4).Vg
            _Bearing(i1).LoadCase(9).My += Vzfaktor * _DataElement.LineLoads(4).Vg * (_DataElement.LineLoads(4).eV + _aR + Math.Max(-geo.aB, 0))
            _Bearing(i1).LoadCase(9).Mi += Vzfaktor * _DataElement.LineLoads(4).Vg * (_DataElement.LineLoads(4).eV - geo.k / 2 - geo.aB)
            _Bearing(i1).LoadCase(10).Vz += Vzfaktor * _DataElement.LineLoads(4).Vq
            _Bearing(i1).LoadCase(10).My += Vzfaktor * _DataElement.LineLoads(4).Vq * (_DataElement.LineLoads(4).eV + _aR + Math.Max(-geo.aB, 0))
            _Bearing(i1).LoadCase(10).Mi += Vzfaktor * _DataElement.LineLoads(4).Vq * (_DataElement.LineLoads(4).eV - geo.k / 2 - geo.aB)

        Next i1
    End Function
    ''' <summary>
    ''' Asks a norm-specific builder for the combination formulas and adds one empty InternalForces
    ''' per formula to each bearing, with the formula stored in Comment. CalLoadCombi evaluates
    ''' those Comments, so the text is both the label and the formula.
    ''' </summary>
    Private Sub InitLoadCombi()
        Dim cls As CreateLoadCombinationStringCollection = Nothing
        Select Case _DataElement.Norm
            Case Data_Element.eNorm.DIN, Data_Element.eNorm.ÖNORM, Data_Element.eNorm.NF
                cls = New CreateLoadCombinationStringCollectionDINEN1992
            Case Data_Element.eNorm.SIA
                cls = New CreateLoadCombinationStringCollectionSIA
        End Select
        ' For a Norm with no builder nothing is added, and the bearings keep no combinations.
        If Not cls Is Nothing Then
            Dim lc As Specialized.StringCollection = cls.CreateCollection(_DataElement)
            Dim iU As Integer = lc.Count - 1
            Dim cIF As InternalForces
            Dim cBRA As Bearing
            For i As Integer = 0 To _Bearing.Count - 1
                cBRA = _Bearing(i)
                For i1 As Integer = 0 To iU
                    cIF = New InternalForces
                    cIF.Comment = lc(i1)
                    cBRA.LoadCombi.Add(cIF)
                Next
                cBRA = Nothing
            Next
        End If
    End Sub
    ''' <summary>
    ''' Twelve fixed formulas per bearing: the first six use the factors 1.35 and 1.5, and the last
    ''' six repeat the same terms with 1.0. The two halves line up by index, which the older
    ''' Selection relies on when it pairs combination il with il + Count/2.
    ''' </summary>
    Private Sub InitLoadCombi_HLoadAndWind()
        Dim cIF As InternalForces
        Dim cBRA As Bearing
        For i As Integer = 0 To _Bearing.Count - 1
            cBRA = _Bearing(i)
            For i1 As Integer = 0 To 11
                cIF = New InternalForces()
                Select Case i1
                    Case 0
                        cIF.Comment = String.Format("{0}*L1+{1}*(L2+L3)", 1.35.ToString, 1.5.ToString)
                    Case 1
                        cIF.Comment = String.Format("{0}*L1+{1}*(L2+L4)", 1.35.ToString, 1.5.ToString)
                    Case 2
                        cIF.Comment = String.Format("{0}*L1+{1}*(L2+L5)", 1.35.ToString, 1.5.ToString)
                    Case 3
                        cIF.Comment = String.Format("{0}*L1+{1}*(L2+L6)", 1.35.ToString, 1.5.ToString)
                    Case 4
                        cIF.Comment = String.Format("{0}*L1+{1}*(L2+L3+L4)", 1.35.ToString, 1.5.ToString)
                    Case 5
                        cIF.Comment = String.Format("{0}*L1+{1}*(L2+L3+L5)", 1.35.ToString, 1.5.ToString)

                    Case 6
                        cIF.Comment = String.Format("{0}*L1+{1}*(L2+L3)", 1.0.ToString("N1"), 1.0.ToString("N1"))
                    Case 7
                        cIF.Comment = String.Format("{0}*L1+{1}*(L2+L4)", 1.0.ToString("N1"), 1.0.ToString("N1"))
                    Case 8
                        cIF.Comment = String.Format("{0}*L1+{1}*(L2+L5)", 1.0.ToString("N1"), 1.0.ToString("N1"))
                    Case 9
                        cIF.Comment = String.Format("{0}*L1+{1}*(L2+L6)", 1.0.ToString("N1"), 1.0.ToString("N1"))
                    Case 10
                        cIF.Comment = String.Format("{0}*L1+{1}*(L2+L3+L4)", 1.0.ToString("N1"), 1.0.ToString("N1"))
                    Case 11
                        cIF.Comment = String.Format("{0}*L1+{1}*(L2+L3+L5)", 1.0.ToString("N1"), 1.0.ToString("N1"))
                End Select
                cBRA.LoadCombi.Add(cIF)
            Next
            cBRA = Nothing
        Next
    End Sub
    ''' <summary>
    ''' Same pattern as above with eight formulas, four factored and four with 1.0.
    ''' </summary>
    Private Sub InitLoadCombi_HLoadWithoutWind()
        Dim cIF As InternalForces
        Dim cBRA As Bearing
        For i As Integer = 0 To _Bearing.Count - 1
            cBRA = _Bearing(i)
            For i1 As Integer = 0 To 7
                cIF = New InternalForces()
                Select Case i1
                    Case 0
                        cIF.Comment = String.Format("{0}*L1+{1}*(L2+L3)", 1.35.ToString, 1.5.ToString)
                    Case 1
                        cIF.Comment = String.Format("{0}*L1+{1}*(L2+L4)", 1.35.ToString, 1.5.ToString)
                    Case 2
                        cIF.Comment = String.Format("{0}*L1+{1}*(L2+L5)", 1.35.ToString, 1.5.ToString)
                    Case 3
                        cIF.Comment = String.Format("{0}*L1+{1}*(L2+L6)", 1.35.ToString, 1.5.ToString)

                    Case 4
                        cIF.Comment = String.Format("{0}*L1+{1}*(L2+L3)", 1.0.ToString("N1"), 1.0.ToString("N1"))
                    Case 5
                        cIF.Comment = String.Format("{0}*L1+{1}*(L2+L4)", 1.0.ToString("N1"), 1.0.ToString("N1"))
                    Case 6
                        cIF.Comment = String.Format("{0}*L1+{1}*(L2+L5)", 1.0.ToString("N1"), 1.0.ToString("N1"))
                    Case 7
                        cIF.Comment = String.Format("{0}*L1+{1}*(L2+L6)", 1.0.ToString("N1"), 1.0.ToString("N1"))
                End Select
                cBRA.LoadCombi.Add(cIF)
            Next
            cBRA = Nothing
        Next
    End Sub

    ''' <summary>
    ''' Evaluates every combination formula once for each of N, Vy, Vz, Mx, My, Mz and Mi: the case
    ''' names are replaced by that quantity's values and the parser computes the result. Returns
    ''' False on the first parser error; combinations handled before the error keep their values.
    ''' </summary>
    Private Function CalLoadCombi() As Boolean
        Dim ff As String

        Try
            Dim cBRA As Bearing
            For i As Integer = 0 To _Bearing.Count - 1
                cBRA = _Bearing(i)
                For i1 As Integer = 0 To cBRA.LoadCombi.Count - 1
                    ff = cBRA.LoadCombi(i1).Comment
                    ' Goes from the highest case down so that L10 and L11 are replaced before L1,
                    ' which would otherwise turn "L11" into the value of L1 followed by "1".
                    For iLC As Integer = cBRA.LoadCase.Count - 1 To 0 Step -1
                        ff = ff.Replace("L" + CStr(iLC + 1).ToString, cBRA.LoadCase(iLC).N.ToString)
                    Next
                    ' Uses the shared parser object: the formula is set, then Result and IsError
                    ' are read right away, before the next formula replaces it.
                    ADFormularParser.Obj.Formular = ff
                    cBRA.LoadCombi(i1).N = ADFormularParser.Obj.Result
                    If ADFormularParser.Obj.IsError Then Throw New ArgumentException("Error (N): " + cBRA.LoadCombi(i1).Comment)

                    ff = cBRA.LoadCombi(i1).Comment
                    For iLC As Integer = cBRA.LoadCase.Count - 1 To 0 Step -1
                        ff = ff.Replace("L" + CStr(iLC + 1).ToString, cBRA.LoadCase(iLC).Vy.ToString)
                    Next
                    ADFormularParser.Obj.Formular = ff
                    cBRA.LoadCombi(i1).Vy = ADFormularParser.Obj.Result
                    If ADFormularParser.Obj.IsError Then Throw New ArgumentException("Error (Vy): " + cBRA.LoadCombi(i1).Comment)

                    ff = cBRA.LoadCombi(i1).Comment
                    For iLC As Integer = cBRA.LoadCase.Count - 1 To 0 Step -1
                        ff = ff.Replace("L" + CStr(iLC + 1).ToString, cBRA.LoadCase(iLC).Vz.ToString)
                    Next
                    ADFormularParser.Obj.Formular = ff
                    cBRA.LoadCombi(i1).Vz = ADFormularParser.Obj.Result
                    If ADFormularParser.Obj.IsError Then Throw New ArgumentException("Error (Vz): " + cBRA.LoadCombi(i1).Comment)

                    ff = cBRA.LoadCombi(i1).Comment
                    For iLC As Integer = cBRA.LoadCase.Count - 1 To 0 Step -1
                        ff = ff.Replace("L" + CStr(iLC + 1).ToString, cBRA.LoadCase(iLC).Mx.ToString)
                    Next
                    ADFormularParser.Obj.Formular = ff
                    cBRA.LoadCombi(i1).Mx = ADFormularParser.Obj.Result
                    If ADFormularParser.Obj.IsError Then Throw New ArgumentException("Error (Mx): " + cBRA.LoadCombi(i1).Comment)

                    ff = cBRA.LoadCombi(i1).Comment
                    For iLC As Integer = cBRA.LoadCase.Count - 1 To 0 Step -1
                        ff = ff.Replace("L" + CStr(iLC + 1).ToString, cBRA.LoadCase(iLC).My.ToString)
                    Next
                    ADFormularParser.Obj.Formular = ff
                    cBRA.LoadCombi(i1).My = ADFormularParser.Obj.Result
                    If ADFormularParser.Obj.IsError Then Throw New ArgumentException("Error (My): " + cBRA.LoadCombi(i1).Comment)

                    ff = cBRA.LoadCombi(i1).Comment
                    For iLC As Integer = cBRA.LoadCase.Count - 1 To 0 Step -1
                        ff = ff.Replace("L" + CStr(iLC + 1).ToString, cBRA.LoadCase(iLC).Mz.ToString)
                    Next
                    ADFormularParser.Obj.Formular = ff
                    cBRA.LoadCombi(i1).Mz = ADFormularParser.Obj.Result
                    If ADFormularParser.Obj.IsError Then Throw New ArgumentException("Error (Mz): " + cBRA.LoadCombi(i1).Comment)

                    ff = cBRA.LoadCombi(i1).Comment
                    For iLC As Integer = cBRA.LoadCase.Count - 1 To 0 Step -1
                        ff = ff.Replace("L" + CStr(iLC + 1).ToString, cBRA.LoadCase(iLC).Mi.ToString)
                    Next
                    ADFormularParser.Obj.Formular = ff
                    cBRA.LoadCombi(i1).Mi = ADFormularParser.Obj.Result
                    If ADFormularParser.Obj.IsError Then Throw New ArgumentException("Error (Mi): " + cBRA.LoadCombi(i1).Comment)

                Next i1
                cBRA = Nothing
            Next i
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Picks a stock length for candidate index i that is at least necL, following
    ''' DataElement.BRA.LengthType. It returns True and sets _BRALength on success. Otherwise
    ''' _BRALength stays -1 and _BRACurrentMaxLength holds the last length looked at, which callers
    ''' use to compute forces anyway.
    ''' </summary>
    Private Function SelectBRALength(i As Integer, necL As Double) As Boolean
        Dim R As BRAData = BRAData.Obj
        Dim Lengths() As BRALength.LengthRow = R.Length(i).GetLengthRows
        Dim row As BRALength.LengthRow
        Dim fixL As Double
        Dim wallDistance As Double
        _BRALength = -1
        _BRACurrentMaxLength = -1
        ' Brings necL onto the scale of the length rows.
        necL *= 10 'cm->mm
        ' For the length types up to Special, the last row's L is the limit. If even that is
        ' shorter than needed, the method fails at once and reports that length.
        If _DataElement.BRA.LengthType <= Data_BRA.eBRALengthType.Special AndAlso Lengths(Lengths.GetUpperBound(0)).L < necL Then
            _BRACurrentMaxLength = Lengths(Lengths.GetUpperBound(0)).L
            Return False
        End If
        Select Case _DataElement.BRA.LengthType
            ' Takes the first row flagged PreSize whose L reaches necL. Example: necL 35 becomes
            ' 350; flagged rows 300 and 400 give 400.
            Case Data_BRA.eBRALengthType.PreSize
                For iL As Integer = 0 To Lengths.GetUpperBound(0)
                    row = Lengths(iL)
                    If row.PreSize Then
                        _BRACurrentMaxLength = row.L
                        If row.L >= necL Then
                            _BRALength = row.L
                            Return True
                        End If
                    End If
                Next
            ' Takes the first row whose L reaches necL, with no flag filter.
            Case Data_BRA.eBRALengthType.All
                For iL As Integer = 0 To Lengths.GetUpperBound(0)
                    row = Lengths(iL)
                    _BRACurrentMaxLength = row.L
                    If row.L >= necL Then
                        _BRALength = row.L
                        Return True
                    End If
                Next
            ' Like All, but the row must also not exceed SpecialLength, so a row that is long
            ' enough but too long is skipped.
            Case Data_BRA.eBRALengthType.Max
                For iL As Integer = 0 To Lengths.GetUpperBound(0)
                    row = Lengths(iL)
                    _BRACurrentMaxLength = row.L
                    If row.L >= necL And row.L <= _DataElement.BRA.SpecialLength Then
                        _BRALength = row.L
                        Return True
                    End If
                Next

            ' The length is fixed at SpecialLength; it only has to be at least necL.
            Case Data_BRA.eBRALengthType.Special
                _BRACurrentMaxLength = _DataElement.BRA.SpecialLength
                If necL <= _DataElement.BRA.SpecialLength Then
                    _BRALength = _DataElement.BRA.SpecialLength
                    Return True
                End If
            ' Only for the BRA_2002 examination: the length follows from aB*10 in bands of 30.
            ' Example aB = 5 gives 50, which is below 65, so row 1 is used.
            Case Data_BRA.eBRALengthType.WallDistance
                If BRAData.Obj.TypeDesignExamination = eTypeDesignExamination.BRA_2002 Then
                    wallDistance = CType(_DataElement.GeoValue, IGeoValue).aB * 10
                    If wallDistance < 35 Then
                        fixL = Lengths(0).L
                    ElseIf wallDistance < 65 Then
                        fixL = Lengths(1).L
                    ElseIf wallDistance < 95 Then
                        fixL = Lengths(2).L
                    ElseIf wallDistance < 125 Then
                        fixL = Lengths(3).L
                    End If
                    _BRACurrentMaxLength = fixL
                    If necL <= fixL Then
                        _BRALength = fixL
                        Return True
                    End If
                End If
        End Select
        Return False
    End Function
    ''' <summary>
    ''' Tries candidate types from the resistance table in order, or only the one chosen in
    ''' BRA.Name. For each it computes levers, the required length and each combination's
    ''' utilisation, and the search stops at the first candidate for which des stays True.
    ''' Afterwards it collects the governing combinations, the deformation, fastening forces and
    ''' messages, and writes the marking and length, or empty values on failure, into
    ''' DataElement.BRA.
    ''' </summary>
    Private Sub Selection2015()

        Dim R As Resistance.BRADataTable = BRAData.Obj.Resistance
        Dim SecP As SectionProperties.BRADataTable = BRAData.Obj.SectionProperties
        Dim T As Temperature.BRADataTable = BRAData.Obj.Temperature
        Dim B As Balustrade.BRADataTable = BRAData.Obj.Balustrade
        Dim cBEAdat = BRAData.Obj.Bearing
        Dim geo As IGeoValue = _DataElement.GeoValue
        Dim des As Boolean = False
        Dim fT As Double, fS As Double
        Dim nfz As Integer
        Dim sd As Double, zul_sd As Double, d As Double
        Dim Vy As Double, Vz As Double
        Dim lfol_n As Double, f As Double, fe As Double, zul_f As Double
        Dim My As Double
        Dim cIF_Ed As Double, N_Ed As Double, My_Ed As Double
        Dim dxyBRA As Double
        Dim Myfe As Double
        Dim Myns As Double
        Dim maxL As Double
        Dim L_Required As Double
        Dim lCant As Double, lAnchor As Double, MiEd As Double, VzEd As Double
        ' The built-in tolerance is divided by 10 to match the other lengths in the lever sums.
        Dim tol As Double = BRAData.Obj.BuiltInTolerance / 10
        Dim cLF As InternalForces = Nothing
        Dim ift As Integer
        Dim deltT As Double = Math.Abs(_DataElement.deltaT)
        ' The same halving factor as in CalBeam; here it scales the temperature moment.
        Dim LTFac As Double = IIf(BRAPlus.Obj.Active AndAlso _DataElement.BRA.DoubleAnchors, 0.5, 1)

        _DefiniteForces.Clear()
        _dxy = New PointF(0, 0)

        Dim ii As Integer
        Dim iStart As Integer, iStop As Integer

        ' Name = 0 means search all types; otherwise only the table row at Name-1 is checked.
        If _DataElement.BRA.Name = 0 Then
            iStart = 0
            iStop = R.Count - 1
        Else
            iStart = _DataElement.BRA.Name - 1
            iStop = iStart
        End If
        'Anzahl der Knickkombinationen am Ende der Liste
        If _DataElement.LoadCaseCombination.HLoadAndWind Then
            nfz = 4
        Else
            nfz = 6
        End If

        ' ii is the 1-based type number of the current candidate. If no candidate passes, ii is
        ' left at the last one tried.
        For iBRA As Integer = iStart To iStop
            ii = iBRA + 1
            _MinMyx = BRAData.Obj.Resistance(iBRA).Mpl_yd
            _MaxSR = 0
            maxL = 0
            ' Starting at the smallest Double makes sure the first buckling deflection becomes the
            ' maximum.
            fe = Double.MinValue
            _fzul = 0
            des = True

            ' Cover plus the table values i and uR give the depth used in all lever sums of this
            ' loop.
            lfol_n = _DataElement.Reinforcement.Cnom + B(iBRA).i + B(iBRA).uR
            ' _li is the lever to the point where Mi is taken; a negative aB adds nothing. _liForF
            ' uses half of k instead of the table values.
            If geo.aB >= 0 Then
                _li = geo.aB + (lfol_n - B(iBRA).uR - B(iBRA).i / 2) / 10 + _aR
                _liForF = geo.aB + geo.k / 2 + _aR
            Else
                _li = (lfol_n - B(iBRA).uR - B(iBRA).i / 2) / 10 + _aR
                _liForF = geo.k / 2 + _aR
            End If
            ' Derives Mi for every combination from its My and Vz with the lever of this
            ' candidate, replacing the parsed Mi.
            For iB As Integer = 0 To _Bearing.Count - 1
                For il As Integer = 0 To _Bearing(iB).LoadCombi.Count - 1
                    _Bearing(iB).LoadCombi(il).Mi = _Bearing(iB).LoadCombi(il).My - _li * _Bearing(iB).LoadCombi(il).Vz
                Next
            Next
            ' The largest needed length over all ordinary combinations; every SelectBRALength call
            ' in the loop below uses this same value.
            L_Required = BRALength_Required(nfz, R, iBRA, lfol_n, tol, geo)
            For iB As Integer = 0 To _Bearing.Count - 1
                Dim nCombi As Integer = _Bearing(iB).LoadCombi.Count
                For il As Integer = 0 To nCombi - 1
                    If il < nCombi - nfz Then
                        'Bruchsicherheitsnachweis:
                        sd = Math.Max(Math.Abs(_Bearing(iB).LoadCombi(il).My / (R(iBRA).zul_FDRd - _Bearing(iB).LoadCombi(il).Vz)), _
                                      Math.Abs(_Bearing(iB).LoadCombi(il).My / R(iBRA).Z_Rd))
                        ' sd is the largest of |My/(zul_FDRd - Vz)|, |My/Z_Rd| and My/zul_Vz.
                        ' Example: My = 100, Vz = 10, zul_FDRd = 60, Z_Rd = 40, zul_Vz = 50 give
                        ' 2, 2.5 and 2, so sd = 2.5.
                        zul_sd = _Bearing(iB).LoadCombi(il).My / R(iBRA).zul_Vz
                        sd = Math.Max(sd, zul_sd)
                        ' Needed length = depth, wall offset, _aR, the sd from above, 6.5 and the
                        ' tolerance, the same sum BRALength_Required builds.
                        d = lfol_n / 10 + Math.Max(geo.aB, 0) + _aR _
                            + sd _
                            + 6.5 + tol
                        ' A length is picked only when a larger d shows up; a failed pick marks
                        ' the candidate as not passed.
                        If d > maxL Then
                            maxL = d
                            If Not SelectBRALength(iBRA, L_Required) Then
                                des = False
                            End If
                        End If
                        ' Without a usable length the last length looked at gives the lever, so D
                        ' and Z can still be reported.
                        If Not des Then
                            sd = _BRACurrentMaxLength / 10 - (lfol_n / 10 + Math.Max(geo.aB, 0) + _aR + 6.5 + tol)
                            ' D = My/lever + Vz and Z = -My/lever. Example: My = 100, lever 20, Vz
                            ' = 10 give D = 15 and Z = -5.
                            _D = _Bearing(iB).LoadCombi(il).My / sd + _Bearing(iB).LoadCombi(il).Vz
                            _Z = -_Bearing(iB).LoadCombi(il).My / sd
                        Else
                            sd = _BRALength / 10 - (lfol_n / 10 + Math.Max(geo.aB, 0) + _aR + 6.5 + tol)
                            _D = _Bearing(iB).LoadCombi(il).My / sd + _Bearing(iB).LoadCombi(il).Vz
                            _Z = -_Bearing(iB).LoadCombi(il).My / sd
                            ' The lever for the temperature factor is measured from lfol_n, or
                            ' from the table's te if that reaches further into the section;
                            ' 0.5*k*10 is added in both cases.
                            If lfol_n - (geo.k * 10) / 2 > B(iBRA).te - B(iBRA).f_min / 2 Then
                                f = 3 * SecP(iBRA).Iz / (_BRALength - lfol_n - 65 + 0.5 * geo.k * 10) ^ 2
                            Else
                                f = 3 * SecP(iBRA).Iz / (_BRALength - B(iBRA).te - 65 + 0.5 * B(iBRA).f_min) ^ 2
                            End If
                            ' ÖNORM and NF raise the factor by half.
                            If _DataElement.Norm = Data_Element.eNorm.ÖNORM Or _DataElement.Norm = Data_Element.eNorm.NF Then
                                f *= 1.5
                            End If
                            ' The temperature moment grows with |deltaT| and the distance between
                            ' the outer supports. Example: f = 2, deltaT = 10, l - lleft - lright
                            ' = 500 give 2*10*500/1000 = 10 (times LTFac).
                            _Bearing(iB).LoadCase(3).Mz = LTFac * f * deltT * (_DataElement.GeoValue.l - _DataElement.GeoValue.lleft - _DataElement.GeoValue.lright) / 1000
                            ' Every combination of this bearing gets the same Mz as case 3,
                            ' whatever its formula.
                            For i1 As Integer = 0 To nCombi - 1
                                _Bearing(iB).LoadCombi(i1).Mz = _Bearing(iB).LoadCase(3).Mz
                            Next
                        End If
                        ' All checks work on magnitudes. The local My holds |Mz|, while My_Ed
                        ' holds |My|.
                        N_Ed = Math.Abs(_Bearing(iB).LoadCombi(il).N)
                        Vz = Math.Abs(_Bearing(iB).LoadCombi(il).Vz)
                        Vy = Math.Abs(_Bearing(iB).LoadCombi(il).Vy)
                        My_Ed = Math.Abs(_Bearing(iB).LoadCombi(il).My)
                        My = Math.Abs(_Bearing(iB).LoadCombi(il).Mz)
                        cIF_Ed = Math.Abs(_Bearing(iB).LoadCombi(il).Mi)
                        '............................................................
                        'Interaktionsverf. DIN bis 6.2010:
                        Myns = (1 - (N_Ed / R(iBRA).Npl_d) ^ 1.2) * R(iBRA).Mpl_yd
                        ' DIN: squared My ratio plus linear Mz ratio. Example: My_Ed = 6 and Mz =
                        ' 2 with both resistances 10 give 0.36 + 0.2 = 0.56.
                        Select Case _DataElement.Norm
                            Case Data_Element.eNorm.DIN
                                sd = (My_Ed / R(iBRA).Mpl_yd) ^ 2 + My / R(iBRA).Mpl_zd
                                If sd > 1 Then des = False
                                If _MaxSR < sd Then
                                    _MaxSR = sd
                                    _MaxSR_Combi = il
                                    _MaxBRA = iB
                                End If
                            Case Data_Element.eNorm.ÖNORM, Data_Element.eNorm.NF
                                ' ÖNORM and NF use a purely linear sum; the same numbers give 0.8.
                                sd = My / R(iBRA).Mpl_zd + My_Ed / R(iBRA).Mpl_yd
                                If sd > 1 Then des = False
                                If _MaxSR < sd Then
                                    _MaxSR = sd
                                    _MaxSR_Combi = il
                                    _MaxBRA = iB
                                End If
                            Case Else
                                ' Every other Norm uses the N-dependent interaction. Myns is the
                                ' My resistance reduced by (N/Npl_d)^1.2; with N = 0 it equals
                                ' Mpl_yd.
                                _MinMyx = Math.Min(_MinMyx, Myns)

                                If My_Ed <= Myns Then
                                    fT = (N_Ed / R(iBRA).Npl_d) ^ 2.6
                                    If N_Ed <> 0 Then
                                        ' Guards the division by N_Ed; without normal force fS is
                                        ' 1, and with fT = 0 the check becomes Mz/Mpl_zd +
                                        ' (My/Mpl_yd)^2.3.
                                        fS = (1 - fT) ^ (-(R(iBRA).Npl_d / N_Ed))
                                    Else
                                        fS = 1
                                    End If
                                    sd = My / R(iBRA).Mpl_zd + fT + fS * (My_Ed / R(iBRA).Mpl_yd) ^ 2.3
                                    If sd > 1 Then des = False
                                    If _MaxSR < sd Then
                                        _MaxSR = sd
                                        _MaxSR_Combi = il
                                        _MaxBRA = iB
                                    End If
                                Else
                                    ' Above Myns a linear form is used, with a small share of the
                                    ' Mz term.
                                    Myfe = 1 - fT - fS * (Myns / R(iBRA).Mpl_yd) ^ 2.3
                                    sd = 0.025 * (My / R(iBRA).Mpl_zd - Myfe / R(iBRA).Mpl_zd) _
                                         + (N_Ed / R(iBRA).Npl_d) ^ 1.2 + My_Ed / R(iBRA).Mpl_yd
                                    If sd > 1 Then des = False
                                    If _MaxSR < sd Then
                                        _MaxSR = sd
                                        _MaxSR_Combi = il
                                        _MaxBRA = iB
                                    End If
                                End If

                        End Select
                        '.................................
                        _Bearing(iB).LoadCombi(il).Sd = sd
                        ' Any single force above its table resistance fails the candidate,
                        ' whatever the interaction result.
                        If R(iBRA).Mpl_yd < My_Ed _
                            Or R(iBRA).NRd < N_Ed _
                            Or R(iBRA).Mpl_zd < My _
                            Or R(iBRA).M_id < cIF_Ed _
                            Or R(iBRA).zul_Vy < Vy _
                            Or R(iBRA).zul_Vz < Vz Then
                            des = False
                        End If
                    Else 'Knickkombination
                        ' Buckling combinations only add to the deflection; they do not enter the
                        ' utilisation.
                        ift = il
                        If _DataElement.Norm = Data_Element.eNorm.DIN Then
                            ' DIN: the deflection comes from the cantilever lever and the anchor
                            ' length, with Mi and Vz of this combination.
                            lCant = _liForF
                            lAnchor = _BRALength / 10 - lfol_n / 10 - 6.5 + geo.k / 2
                            MiEd = _Bearing(iB).LoadCombi(ift).Mi
                            VzEd = _Bearing(iB).LoadCombi(ift).Vz
                            _f = lCant / (10.200001F * SecP(iBRA).Iy) * (MiEd * (lCant + 2 * lAnchor) + 2 * VzEd * lCant * lAnchor) * 10
                        Else
                            ' Other Norm values use My with the cantilever lever and an
                            ' anchor-length term.
                            _f = _Bearing(iB).LoadCombi(ift).My * _liForF * (_BRALength / 10 - lfol_n / 10 - 6.5 + geo.k / 2 + _liForF / 2) / (5.1000004F * SecP(iBRA).Iy) * 10
                        End If
                        _Bearing(iB).LoadCombi(ift).f = _f
                        ' Keeps the largest deflection, its limit liForF/15 and the combination
                        ' that gives it; that combination is appended to _DefiniteForces later.
                        If _f > fe Then
                            fe = _f
                            _fzul = _liForF / 15
                            cLF = _Bearing(iB).LoadCombi(ift)
                            zul_f = _liForF / 15
                        End If

                    End If
                Next
            Next iB
            ' The first candidate that still passes ends the search; ii keeps its number.
            If des Then Exit For
        Next iBRA
        ' Ten placeholder slots, all set to the first combination of bearing 0. Slots 0 to 7 are
        ' then taken by the maxima of Mx, My, Mz, Mi, Sd, N, Vy and Vz.
        For i1 As Integer = 1 To 10
            _DefiniteForces.Add(_Bearing(0).LoadCombi(0))
        Next

        _MaxInternalForcesCombi.Mx = _Bearing(0).LoadCombi(0).Mx
        _MaxInternalForcesCombi.My = _Bearing(0).LoadCombi(0).My
        _MaxInternalForcesCombi.Mz = _Bearing(0).LoadCombi(0).Mz
        _MaxInternalForcesCombi.Mi = _Bearing(0).LoadCombi(0).Mi
        _MaxInternalForcesCombi.Sd = _Bearing(0).LoadCombi(0).Sd
        _MaxInternalForcesCombi.N = _Bearing(0).LoadCombi(0).N
        _MaxInternalForcesCombi.Vy = _Bearing(0).LoadCombi(0).Vy
        _MaxInternalForcesCombi.Vz = _Bearing(0).LoadCombi(0).Vz
        _MaxInternalForcesCombi.Z = _Bearing(0).LoadCombi(0).Z
        _MaxInternalForcesCombi.D = _Bearing(0).LoadCombi(0).D
        ' A later combination replaces the stored maximum only when its magnitude is strictly
        ' larger, so on ties the first one found is kept.
        For iB As Integer = 0 To _Bearing.Count - 1
            For i1 As Integer = 0 To _Bearing(iB).LoadCombi.Count - 1
                If Math.Abs(_MaxInternalForcesCombi.Mx) < Math.Abs(_Bearing(iB).LoadCombi(i1).Mx) Then
                    _MaxInternalForcesCombi.Mx = _Bearing(iB).LoadCombi(i1).Mx
                    SwapCombination(_Bearing(iB).LoadCombi(i1), 0)
                End If
                If Math.Abs(_MaxInternalForcesCombi.My) < Math.Abs(_Bearing(iB).LoadCombi(i1).My) Then
                    _MaxInternalForcesCombi.My = _Bearing(iB).LoadCombi(i1).My
                    SwapCombination(_Bearing(iB).LoadCombi(i1), 1)
                End If
                If Math.Abs(_MaxInternalForcesCombi.Mz) < Math.Abs(_Bearing(iB).LoadCombi(i1).Mz) Then
                    _MaxInternalForcesCombi.Mz = _Bearing(iB).LoadCombi(i1).Mz
                    SwapCombination(_Bearing(iB).LoadCombi(i1), 2)
                End If
                If Math.Abs(_MaxInternalForcesCombi.Mi) < Math.Abs(_Bearing(iB).LoadCombi(i1).Mi) Then
                    _MaxInternalForcesCombi.Mi = _Bearing(iB).LoadCombi(i1).Mi
                    SwapCombination(_Bearing(iB).LoadCombi(i1), 3)
                End If
                If Math.Abs(_MaxInternalForcesCombi.Sd) < Math.Abs(_Bearing(iB).LoadCombi(i1).Sd) Then
                    _MaxInternalForcesCombi.Sd = _Bearing(iB).LoadCombi(i1).Sd
                    SwapCombination(_Bearing(iB).LoadCombi(i1), 4)
                End If
                If Math.Abs(_MaxInternalForcesCombi.N) < Math.Abs(_Bearing(iB).LoadCombi(i1).N) Then
                    _MaxInternalForcesCombi.N = _Bearing(iB).LoadCombi(i1).N
                    SwapCombination(_Bearing(iB).LoadCombi(i1), 5)
                End If
                If Math.Abs(_MaxInternalForcesCombi.Vy) < Math.Abs(_Bearing(iB).LoadCombi(i1).Vy) Then
                    _MaxInternalForcesCombi.Vy = _Bearing(iB).LoadCombi(i1).Vy
                    SwapCombination(_Bearing(iB).LoadCombi(i1), 6)
                End If
                If Math.Abs(_MaxInternalForcesCombi.Vz) < Math.Abs(_Bearing(iB).LoadCombi(i1).Vz) Then
                    _MaxInternalForcesCombi.Vz = _Bearing(iB).LoadCombi(i1).Vz
                    SwapCombination(_Bearing(iB).LoadCombi(i1), 7)
                End If
            Next i1
            ' Load cases get Mi from the same lever as the combinations, for output.
            For i1 As Integer = 0 To _Bearing(iB).LoadCase.Count - 1
                _Bearing(iB).LoadCase(i1).Mi = _Bearing(iB).LoadCase(i1).My - _li * _Bearing(iB).LoadCase(i1).Vz
            Next
        Next iB
        ' Drops the Mx, Mz and Vy slots and removes repeated combinations.
        DelDoubleCombination()
        _DefiniteForces.Add(cLF)

        ' Store the type number of the last candidate checked, which is the passing one if any
        ' passed.
        _LastCalculateBRA = ii
        _SelectedBRA = ii
        _f = fe

        ' Horizontal position of the rotation point, derived from _li and the table values of the
        ' chosen type.
        dxyBRA = _li - (B(ii - 1).te - (B(ii - 1).uR + B(ii - 1).i / 2)) / 10
        Dim basePoint As New PointF(CType(dxyBRA, Single), CType(-geo.y0, Single))
        Select Case _DataElement.GeoCase
            ' For GeoCase 7, 8 and 9 the base plate thickness of the type, divided by 10, raises
            ' the point.
            Case 7, 8, 9
                basePoint.Y += BRAData.Obj.BasePlate(ii - 1).t_Fp / 10
        End Select

        MaxDeformation(basePoint)

        ' Builds the marking now so the messages below can include it; it is built again after a
        ' successful check.
        BRA_Marking()

        ' Checks again with maxL, the largest needed length met in the loop; a failure here gives
        ' its own error code.
        If Not SelectBRALength(ii - 1, maxL) Then
            _msgList.SetError(_DataElement.BRA.Marking + " : " + _msgText(7), 1110)
            des = False
        ElseIf Not des Then
            _msgList.SetError(_DataElement.BRA.Marking + " : " + _msgText(1)) ': "BRA nicht durchrechenbar!"
        End If

        ' From here the depth is the larger of cover plus i and uR, or te, so the forces below can
        ' differ from those computed in the loop.
        lfol_n = Math.Max(B(_SelectedBRA - 1).uR + B(_SelectedBRA - 1).i + _DataElement.Reinforcement.Cnom, B(_SelectedBRA - 1).te)
        ' Final lever for D and Z, based on the picked length.
        sd = _BRALength / 10 - (lfol_n / 10 + Math.Max(geo.aB, 0) + _aR + 6.5 + tol)
        ' Ordinary combinations only. Each gets its own D and Z, and the extremes are collected.
        For iB As Integer = 0 To _Bearing.Count - 1
            For il As Integer = 0 To _Bearing(iB).LoadCombi.Count - nfz - 1
                Dim dF As Double = _Bearing(iB).LoadCombi(il).My / sd + _Bearing(iB).LoadCombi(il).Vz
                Dim zF As Double = -_Bearing(iB).LoadCombi(il).My / sd
                _Bearing(iB).LoadCombi(il).Z = zF
                _Bearing(iB).LoadCombi(il).D = dF
                If Math.Abs(dF) > Math.Abs(_D) Then
                    _D = dF
                End If
                ' negD and posZ start at 0 after Clear, so they only move for negative D or
                ' positive Z.
                If dF < negD Then
                    negD = dF
                End If
                If Math.Abs(zF) > Math.Abs(_Z) Then
                    _Z = zF
                End If
                If zF > posZ Then
                    posZ = zF
                    posZKombi = _Bearing(iB).LoadCombi(il).Comment
                End If
            Next
        Next
        ' The trailing buckling combinations get D and Z with the same lever, and feed only _Dk
        ' and _Zk.
        For iB As Integer = 0 To _Bearing.Count - 1
            'bis zum Ende sind die Knickkombinationen
            Dim nCombi As Integer = _Bearing(iB).LoadCombi.Count
            Dim iFirst As Integer = nCombi - nfz
            For il As Integer = iFirst To nCombi - 1
                Dim dF As Double = _Bearing(iB).LoadCombi(il).My / sd + _Bearing(iB).LoadCombi(il).Vz
                Dim zF As Double = -_Bearing(iB).LoadCombi(il).My / sd
                _Bearing(iB).LoadCombi(il).Z = zF
                _Bearing(iB).LoadCombi(il).D = dF
                If Math.Abs(dF) > Math.Abs(_Dk) Then
                    _Dk = dF
                End If
                If Math.Abs(zF) > Math.Abs(_Zk) Then
                    _Zk = zF
                End If
            Next
        Next
        ' Vz from buckling combinations is left out.
        _maxVz = 0
        For iB As Integer = 0 To _Bearing.Count - 1
            For il As Integer = 0 To _Bearing(iB).LoadCombi.Count - nfz - 1 ' Knickkombinationen abziehen
                _maxVz = Math.Max(_maxVz, Math.Abs(_Bearing(iB).LoadCombi(il).Vz))
            Next
        Next
        ' A negative D is reported but does not fail the design while BRAPlus is active. D above
        ' zul_FDRd is checked as well and always fails it.
        If negD < 0 OrElse _D > R(ii - 1).zul_FDRd Then
            If negD < 0 Then
                _msgList.SetError(_DataElement.BRA.Marking + " : " + _msgText(8), 1120) 'Druck in der Befestigung!
                If Not BRAPlus.Obj.Active Then des = False
            End If
            If _D > R(ii - 1).zul_FDRd Then
                _msgList.SetError(_DataElement.BRA.Marking + " : " + _msgText(9), 1125) 'Zug in der Befestigung!
                des = False
            End If
        End If
        ' A positive Z only gives a warning and leaves des unchanged. A magnitude of Z above Z_Rd
        ' fails the design, also when posZ is positive.
        If posZ > 0 OrElse Math.Abs(_Z) > R(ii - 1).Z_Rd Then
            If posZ > 0 Then
                _msgList.SetWarning(_msgText(10) + "(Zd = -" + posZ.ToString("N2") + " kN)")
            End If
            If Math.Abs(_Z) > R(ii - 1).Z_Rd Then
                _msgList.SetError(_DataElement.BRA.Marking + " : " + _msgText(11), 1135) 'Verankerungskraft zu groß!
                des = False
            End If
        End If
        ' The geometry check runs in any case, so its messages always appear; the length limit is
        ' checked only while the design still passes.
        If Not CheckGeometry(ii) Then des = False
        If des Then
            If Not CheckmaxBRALength(ii) Then des = False
        End If
        ' Writes the lever values to the element. y uses the same sum as the lever but without the
        ' tolerance.
        _DataElement.BRA.y = (_BRALength) / 10 - (lfol_n / 10 + Math.Max(geo.aB, 0) + _aR + 6.5)
        _DataElement.BRA.lk = _li
        _DataElement.BRA.z = (_BRALength - lfol_n) / 10
        ' A warning only; the bearing table's rail and bolt values do not change des.
        If (Math.Abs(_Z) > Math.Min(BRAData.Obj.Bearing(ii - 1).Fz_Rd_Rail, BRAData.Obj.Bearing(ii - 1).Fz_Rd_Bolt)) Then _
            _msgList.SetWarning(_msgText(14))
        ' A failed design blanks the marking, the article number and the length, so a part number
        ' from the first marking call never remains.
        If Not des Then
            _Ok = False
            _DataElement.BRA.Marking = ""
            _DataElement.BRA.ArticleNumber = ""
            _DataElement.BRA.Length = -1
            _SelectedBRA = Data_BRA.eBRA.BRA_NONE
        Else
            _Ok = True
            BRA_Marking()
        End If
        _DataElement.BRA.Selected = _SelectedBRA

        ' Load cases get D and Z with the final lever as well, for output.
        For iB As Integer = 0 To _Bearing.Count - 1
            For il As Integer = 0 To _Bearing(iB).LoadCase.Count - 1
                Dim dF As Double = _Bearing(iB).LoadCase(il).My / sd + _Bearing(iB).LoadCase(il).Vz
                Dim zF As Double = -_Bearing(iB).LoadCase(il).My / sd
                _Bearing(iB).LoadCase(il).Z = zF
                _Bearing(iB).LoadCase(il).D = dF
            Next
        Next

        If _DataElement.BRA.DoubleAnchors And _MaxSR > 0.8 Then _
            _msgList.SetWarning(_msgText(15)) '"Bei Wahl der doppelten Verschraubung ist die Myx>0,8 beachten!"

    End Sub
    ''' <summary>
    ''' Returns the largest needed length over all ordinary combinations of all bearings, using the
    ''' same sd and d formula as the selection loop. With no ordinary combinations it returns 0.
    ''' </summary>
    Private Function BRALength_Required(ByVal nfz As Integer, ByVal R As Resistance.BRADataTable, ByVal i As Integer, _
                                        ByVal te_ist As Double, ByVal BuiltInTolerance As Double, ByVal Geo As IGeoValue) As Double
        Dim d As Double, sd As Double, d_Ist As Double, zul_sd As Double
        Dim lCount As Integer
        d_Ist = 0
        For iB As Integer = 0 To _Bearing.Count - 1
            lCount = _Bearing(iB).LoadCombi.Count
            For il As Integer = 0 To lCount - 1
                If il < lCount - nfz Then
                    'Bruchsicherheitsnachweis:
                    sd = Math.Max(Math.Abs(_Bearing(iB).LoadCombi(il).My / (R(i).zul_FDRd - _Bearing(iB).LoadCombi(il).Vz)), _
                                  Math.Abs(_Bearing(iB).LoadCombi(il).My / R(i).Z_Rd))
                    zul_sd = _Bearing(iB).LoadCombi(il).My / R(i).zul_Vz
                    sd = Math.Max(sd, zul_sd)
                    ' te_ist is the depth that the caller passes in; it is divided by 10 like
                    ' lfol_n in the loop.
                    d = te_ist / 10 + Math.Max(Geo.aB, 0) + _aR + sd + 6.5 + BuiltInTolerance
                    d_Ist = Math.Max(d_Ist, d)
                End If
            Next
        Next
        Return d_Ist
    End Function
    ''' <summary>
    ''' Selection with the older layout: the depth is te, the temperature moment comes from the
    ''' Temperature table, and the combination list is split in half, with il paired with the
    ''' buckling combination il + Count/2. The forces and checks follow the same path as
    ''' Selection2015, but the interaction is always the N-dependent one and a positive Z is an
    ''' error.
    ''' </summary>
    Private Sub Selection()

        Dim R As Resistance.BRADataTable = BRAData.Obj.Resistance
        Dim SecP As SectionProperties.BRADataTable = BRAData.Obj.SectionProperties
        Dim T As Temperature.BRADataTable = BRAData.Obj.Temperature
        Dim B As Balustrade.BRADataTable = BRAData.Obj.Balustrade
        Dim cBEAdat = BRAData.Obj.Bearing
        Dim geo As IGeoValue = _DataElement.GeoValue
        Dim des As Boolean = False
        Dim fT As Double, fS As Double
        Dim nfz As Integer
        Dim sd As Double, zul_sd As Double, dis_zul As Double, d As Double
        Dim Vy As Double, Vz As Double
        Dim fe As Double, zul_f As Double
        Dim My As Double
        Dim cIF_Ed As Double, N_Ed As Double, My_Ed As Double
        Dim dxyBRA As Double
        Dim Myfe As Double
        Dim Myns As Double
        Dim tol As Double = BRAData.Obj.BuiltInTolerance / 10
        Dim cLF As InternalForces = Nothing
        Dim ilf As Integer

        _DefiniteForces.Clear()
        _dxy = New PointF(0, 0)

        Dim ii As Integer
        Dim iStart As Integer, iStop As Integer

        If _DataElement.BRA.Name = 0 Then
            iStart = 0
            iStop = R.Count - 1
        Else
            iStart = _DataElement.BRA.Name - 1
            iStop = iStart
        End If

        For iBRA As Integer = iStart To iStop
            ii = iBRA + 1
            _MinMyx = BRAData.Obj.Resistance(iBRA).Mpl_yd
            _MaxSR = 0
            dis_zul = 0
            fe = Double.MinValue
            _fzul = 0
            des = True

            ' Levers are based on the table's te, not on the cover.
            If geo.aB >= 0 Then
                _li = geo.aB + (B(iBRA).te - B(iBRA).uR - B(iBRA).i / 2) / 10 + _aR
                _liForF = geo.aB + B(iBRA).te / 10 + _aR
            Else
                _li = (B(iBRA).te - B(iBRA).uR - B(iBRA).i / 2) / 10 + _aR
                _liForF = B(iBRA).te / 10 + _aR
            End If
            For iB As Integer = 0 To _Bearing.Count - 1
                ' Case 3 (L4) gets two thirds of M_zd_lo times the distance between the outer
                ' supports divided by 1000.
                _Bearing(iB).LoadCase(3).Mz = 2 / 3 * T(iBRA).M_zd_lo * (_DataElement.GeoValue.l - _DataElement.GeoValue.lleft - _DataElement.GeoValue.lright) / 1000 'Tangente zur Parabel
                For il As Integer = 0 To _Bearing(iB).LoadCombi.Count - 1
                    ' Only formulas that contain L4 are evaluated again for Mz, now with the
                    ' temperature moment in place.
                    If _Bearing(iB).LoadCombi(il).Comment.IndexOf("L4") >= 0 Then
                        Dim ff As String
                        ff = _Bearing(iB).LoadCombi(il).Comment
                        For i As Integer = 0 To _Bearing(iB).LoadCase.Count - 1
                            ff = ff.Replace("L" + CStr(i + 1).ToString, _Bearing(iB).LoadCase(i).Mz.ToString)
                        Next
                        ADFormularParser.Obj.Formular = ff
                        _Bearing(iB).LoadCombi(il).Mz = ADFormularParser.Obj.Result
                        If ADFormularParser.Obj.IsError Then Throw New ArgumentException("Error (Mz): " + _Bearing(iB).LoadCombi(il).Comment)
                    End If
                    _Bearing(iB).LoadCombi(il).Mi = _Bearing(iB).LoadCombi(il).My - _li * _Bearing(iB).LoadCombi(il).Vz
                Next
            Next
            For iB As Integer = 0 To _Bearing.Count - 1
                ' The first half of the list holds the ordinary combinations and the second half
                ' their buckling partners.
                nfz = CInt(_Bearing(iB).LoadCombi.Count / 2)
                For il As Integer = 0 To nfz - 1
                    N_Ed = Math.Abs(_Bearing(iB).LoadCombi(il).N)
                    Vz = Math.Abs(_Bearing(iB).LoadCombi(il).Vz)
                    Vy = Math.Abs(_Bearing(iB).LoadCombi(il).Vy)
                    My_Ed = Math.Abs(_Bearing(iB).LoadCombi(il).My)
                    My = Math.Abs(_Bearing(iB).LoadCombi(il).Mz)
                    cIF_Ed = Math.Abs(_Bearing(iB).LoadCombi(il).Mi)
                    '............................................................
                    'Interaktionsverf. DIN bis 6.2010:
                    Myns = (1 - (N_Ed / R(iBRA).Npl_d) ^ 1.2) * R(iBRA).Mpl_yd
                    _MinMyx = Math.Min(_MinMyx, Myns)
                    If My_Ed <= Myns Then
                        fT = (N_Ed / R(iBRA).Npl_d) ^ 2.6
                        If N_Ed <> 0 Then
                            fS = (1 - fT) ^ (-(R(iBRA).Npl_d / N_Ed))
                        Else
                            fS = 1
                        End If
                        sd = My / R(iBRA).Mpl_zd + fT + fS * (My_Ed / R(iBRA).Mpl_yd) ^ 2.3
                        If sd > 1 Then des = False
                        If _MaxSR < sd Then
                            _MaxSR = sd
                            _MaxSR_Combi = il
                            _MaxBRA = iB
                        End If
                    Else
                        Myfe = 1 - fT - fS * (Myns / R(iBRA).Mpl_yd) ^ 2.3
                        sd = 0.025 * (My / R(iBRA).Mpl_zd - Myfe / R(iBRA).Mpl_zd) _
                             + (N_Ed / R(iBRA).Npl_d) ^ 1.2 + My_Ed / R(iBRA).Mpl_yd
                        If sd > 1 Then des = False
                        If _MaxSR < sd Then
                            _MaxSR = sd
                            _MaxSR_Combi = il
                            _MaxBRA = iB
                        End If
                    End If
                    '.................................
                    _Bearing(iB).LoadCombi(il).Sd = sd
                    If R(iBRA).Mpl_yd < My_Ed _
                        Or R(iBRA).NRd < N_Ed _
                        Or R(iBRA).Mpl_zd < My _
                        Or R(iBRA).M_id < cIF_Ed _
                        Or R(iBRA).zul_Vy < Vy _
                        Or R(iBRA).zul_Vz < Vz Then
                        des = False
                    End If
                    '...........................
                    sd = Math.Max(Math.Abs(_Bearing(iB).LoadCombi(il).My / (R(iBRA).zul_FDRd - _Bearing(iB).LoadCombi(il).Vz)), _
                                  Math.Abs(_Bearing(iB).LoadCombi(il).My / R(iBRA).Z_Rd))
                    ' The same three-ratio lever as in Selection2015, checked inside the same
                    ' loop.
                    zul_sd = _Bearing(iB).LoadCombi(il).My / R(iBRA).zul_Vz
                    sd = Math.Max(sd, zul_sd)
                    d = B(iBRA).te / 10 + Math.Max(geo.aB, 0) + _aR _
                        + sd _
                        + 6.5 + tol
                    ' A length is picked only when d grows; D, Z and the buckling partner's Dk and
                    ' Zk are computed with its lever, or with the last length looked at if none
                    ' fits.
                    If d > dis_zul Then
                        dis_zul = d
                        If Not SelectBRALength(iBRA, dis_zul) Then
                            des = False
                            sd = _BRACurrentMaxLength / 10 - (B(iBRA).te / 10 + Math.Max(geo.aB, 0) + _aR + 6.5 + tol)
                            _D = _Bearing(iB).LoadCombi(il).My / sd + _Bearing(iB).LoadCombi(il).Vz
                            _Z = -_Bearing(iB).LoadCombi(il).My / sd
                            ilf = il + nfz
                            _Dk = _Bearing(iB).LoadCombi(ilf).My / sd + _Bearing(iB).LoadCombi(ilf).Vz
                            _Zk = -_Bearing(iB).LoadCombi(ilf).My / sd
                        Else
                            sd = _BRALength / 10 - (B(iBRA).te / 10 + Math.Max(geo.aB, 0) + _aR + 6.5 + tol)
                            _D = _Bearing(iB).LoadCombi(il).My / sd + _Bearing(iB).LoadCombi(il).Vz
                            _Z = -_Bearing(iB).LoadCombi(il).My / sd
                            ilf = il + nfz
                            _Dk = _Bearing(iB).LoadCombi(ilf).My / sd + _Bearing(iB).LoadCombi(ilf).Vz
                            _Zk = -_Bearing(iB).LoadCombi(ilf).My / sd
                        End If
                    End If
                    '.................................
                    ilf = il + nfz

                    ' Deflection of the paired buckling combination from its My, the cantilever
                    ' lever and the current lever sd.
                    _f = _Bearing(iB).LoadCombi(ilf).My * _liForF * (sd + tol + _liForF) / (5.1000004F * SecP(iBRA).Iy) * 10
                    '.................................
                    _Bearing(iB).LoadCombi(ilf).f = _f
                    If _f > fe Then
                        fe = _f
                        _fzul = _liForF / 15
                        cLF = _Bearing(iB).LoadCombi(ilf)
                        zul_f = _liForF / 15
                    End If
                Next
            Next
            If des Then Exit For
        Next iBRA
        ' Eight slots here, because this variant does not track Z and D.
        For i1 As Integer = 1 To 8
            _DefiniteForces.Add(_Bearing(0).LoadCombi(0))
        Next

        _MaxInternalForcesCombi.Mx = _Bearing(0).LoadCombi(0).Mx
        _MaxInternalForcesCombi.My = _Bearing(0).LoadCombi(0).My
        _MaxInternalForcesCombi.Mz = _Bearing(0).LoadCombi(0).Mz
        _MaxInternalForcesCombi.Mi = _Bearing(0).LoadCombi(0).Mi
        _MaxInternalForcesCombi.Sd = _Bearing(0).LoadCombi(0).Sd
        _MaxInternalForcesCombi.N = _Bearing(0).LoadCombi(0).N
        _MaxInternalForcesCombi.Vy = _Bearing(0).LoadCombi(0).Vy
        _MaxInternalForcesCombi.Vz = _Bearing(0).LoadCombi(0).Vz
        For iB As Integer = 0 To _Bearing.Count - 1
            For i1 As Integer = 0 To _Bearing(iB).LoadCombi.Count - 1
                If Math.Abs(_MaxInternalForcesCombi.Mx) < Math.Abs(_Bearing(iB).LoadCombi(i1).Mx) Then
                    _MaxInternalForcesCombi.Mx = _Bearing(iB).LoadCombi(i1).Mx
                    SwapCombination(_Bearing(iB).LoadCombi(i1), 0)
                End If
                If Math.Abs(_MaxInternalForcesCombi.My) < Math.Abs(_Bearing(iB).LoadCombi(i1).My) Then
                    _MaxInternalForcesCombi.My = _Bearing(iB).LoadCombi(i1).My
                    SwapCombination(_Bearing(iB).LoadCombi(i1), 1)
                End If
                If Math.Abs(_MaxInternalForcesCombi.Mz) < Math.Abs(_Bearing(iB).LoadCombi(i1).Mz) Then
                    _MaxInternalForcesCombi.Mz = _Bearing(iB).LoadCombi(i1).Mz
                    SwapCombination(_Bearing(iB).LoadCombi(i1), 2)
                End If
                If Math.Abs(_MaxInternalForcesCombi.Mi) < Math.Abs(_Bearing(iB).LoadCombi(i1).Mi) Then
                    _MaxInternalForcesCombi.Mi = _Bearing(iB).LoadCombi(i1).Mi
                    SwapCombination(_Bearing(iB).LoadCombi(i1), 3)
                End If
                If Math.Abs(_MaxInternalForcesCombi.Sd) < Math.Abs(_Bearing(iB).LoadCombi(i1).Sd) Then
                    _MaxInternalForcesCombi.Sd = _Bearing(iB).LoadCombi(i1).Sd
                    SwapCombination(_Bearing(iB).LoadCombi(i1), 4)
                End If
                If Math.Abs(_MaxInternalForcesCombi.N) < Math.Abs(_Bearing(iB).LoadCombi(i1).N) Then
                    _MaxInternalForcesCombi.N = _Bearing(iB).LoadCombi(i1).N
                    SwapCombination(_Bearing(iB).LoadCombi(i1), 5)
                End If
                If Math.Abs(_MaxInternalForcesCombi.Vy) < Math.Abs(_Bearing(iB).LoadCombi(i1).Vy) Then
                    _MaxInternalForcesCombi.Vy = _Bearing(iB).LoadCombi(i1).Vy
                    SwapCombination(_Bearing(iB).LoadCombi(i1), 6)
                End If
                If Math.Abs(_MaxInternalForcesCombi.Vz) < Math.Abs(_Bearing(iB).LoadCombi(i1).Vz) Then
                    _MaxInternalForcesCombi.Vz = _Bearing(iB).LoadCombi(i1).Vz
                    SwapCombination(_Bearing(iB).LoadCombi(i1), 7)
                End If
            Next i1
            For i1 As Integer = 0 To _Bearing(iB).LoadCase.Count - 1
                _Bearing(iB).LoadCase(i1).Mi = _Bearing(iB).LoadCase(i1).My - _li * _Bearing(iB).LoadCase(i1).Vz
            Next
        Next iB
        DelDoubleCombination()
        _DefiniteForces.Add(cLF)

        _LastCalculateBRA = ii
        _SelectedBRA = ii
        _f = fe

        dxyBRA = _li - (B(ii - 1).te - (B(ii - 1).uR + B(ii - 1).i / 2)) / 10
        Dim basePoint As New PointF(CType(dxyBRA, Single), CType(-geo.y0, Single))
        Select Case _DataElement.GeoCase
            Case 7, 8, 9
                basePoint.Y += BRAData.Obj.BasePlate(ii - 1).t_Fp / 10
        End Select

        MaxDeformation(basePoint)

        BRA_Marking()

        If Not SelectBRALength(ii - 1, dis_zul) Then
            _msgList.SetError(_DataElement.BRA.Marking + " : " + _msgText(7), 1110) 'Keine Auskragungslänge vorhanden!
            des = False
        ElseIf Not des Then
            _msgList.SetError(_DataElement.BRA.Marking + " : " + _msgText(1)) ': "BRA nicht durchrechenbar!"
        End If

        ' Recomputes D and Z with the final lever; Dk and Zk come from the partner of whichever
        ' combination sets the extreme.
        sd = _BRALength / 10 - (B(_SelectedBRA - 1).te / 10 + Math.Max(geo.aB, 0) + _aR + 6.5 + tol)
        For iB As Integer = 0 To _Bearing.Count - 1
            nfz = CInt(_Bearing(iB).LoadCombi.Count / 2)
            For il As Integer = 0 To nfz - 1
                Dim dF As Double = _Bearing(iB).LoadCombi(il).My / sd + _Bearing(iB).LoadCombi(il).Vz
                Dim zF As Double = -_Bearing(iB).LoadCombi(il).My / sd
                If Math.Abs(dF) > Math.Abs(_D) Then
                    _D = dF
                    ilf = il + nfz
                    _Dk = _Bearing(iB).LoadCombi(ilf).My / sd + _Bearing(iB).LoadCombi(ilf).Vz
                End If
                If Math.Abs(zF) > Math.Abs(_Z) Then
                    _Z = zF
                    ilf = il + nfz
                    _Zk = -_Bearing(iB).LoadCombi(ilf).My / sd
                End If
            Next
        Next
        _maxVz = 0
        For iB As Integer = 0 To _Bearing.Count - 1
            For il As Integer = 0 To CInt(_Bearing(iB).LoadCombi.Count / 2) - 1
                ' Here the maximum also includes |_Z|.
                _maxVz = Math.Max(_maxVz, Math.Max(Math.Abs(_Bearing(iB).LoadCombi(il).Vz), Math.Abs(_Z)))
            Next
        Next

        ' A negative D or a D above zul_FDRd fails the design, with a message for the case that
        ' applies.
        If _D < 0 OrElse _D > R(ii - 1).zul_FDRd Then
            If _D < 0 Then
                _msgList.SetError(_DataElement.BRA.Marking + " : " + _msgText(8), 1120) 'Druck in der Befestigung!
            Else
                _msgList.SetError(_DataElement.BRA.Marking + " : " + _msgText(9), 1125) 'Zug in der Befestigung!
            End If
            des = False
        End If
        ' A positive Z or a |Z| above Z_Rd also fails, reported as an error.
        If _Z > 0 OrElse Math.Abs(_Z) > R(ii - 1).Z_Rd Then
            If _Z > 0 Then
                _msgList.SetError(_DataElement.BRA.Marking + " : " + _msgText(10), 1130)
            Else
                _msgList.SetError(_DataElement.BRA.Marking + " : " + _msgText(11), 1135) 'Verankerungskraft zu groß!
            End If
            des = False
        End If
        If Not CheckGeometry(ii) Then des = False
        If des Then
            If Not CheckmaxBRALength(ii) Then des = False
        End If
        _DataElement.BRA.y = (_BRALength) / 10 - (B(_SelectedBRA - 1).te / 10 + Math.Max(geo.aB, 0) + _aR + 6.5)
        _DataElement.BRA.lk = _li
        _DataElement.BRA.z = (_BRALength - B(_SelectedBRA - 1).te) / 10
        If (Math.Abs(_Z) > Math.Min(BRAData.Obj.Bearing(ii - 1).Fz_Rd_Rail, BRAData.Obj.Bearing(ii - 1).Fz_Rd_Bolt)) Then _
            _msgList.SetWarning(_msgText(14))
        If Not des Then
            _Ok = False
            _DataElement.BRA.Marking = ""
            _DataElement.BRA.ArticleNumber = ""
            _DataElement.BRA.Length = -1
            _SelectedBRA = Data_BRA.eBRA.BRA_NONE
        Else
            _Ok = True
            BRA_Marking()
        End If
        _DataElement.BRA.Selected = _SelectedBRA
    End Sub
    ''' <summary>
    ''' Rotates the polygon points around BasePoint by the angle whose tangent is f/(liForF*10) and
    ''' keeps the largest displacement in each direction, together with the offset from the point
    ''' that belongs to it.
    ''' </summary>
    Private Sub MaxDeformation(BasePoint As PointF)
        Dim XTrans As Double, YTrans As Double
        ' The value is an angle in radians, despite the name. Example: f = 1 and liForF = 10 give
        ' atan(0.01), about 0.01.
        Dim cos As Double = Math.Atan(_f / (_liForF * 10))
        ' The last point of BP is not visited.
        For j As Integer = 0 To _CalPolygon.BP.Count - 2
            ' Displacement = rotated position minus original position. For a point straight above
            ' the base at height h this gives about -h*angle in X; with h = 50 and 0.01 that is
            ' -0.5.
            XTrans = BasePoint.X + (_CalPolygon.BP(j).X - BasePoint.X) * Math.Cos(cos) - (_CalPolygon.BP(j).Y - BasePoint.Y) * Math.Sin(cos) - _CalPolygon.BP(j).X
            YTrans = BasePoint.Y + (_CalPolygon.BP(j).X - BasePoint.X) * Math.Sin(cos) + (_CalPolygon.BP(j).Y - BasePoint.Y) * Math.Cos(cos) - _CalPolygon.BP(j).Y
            ' The first point sets both maxima; later points replace one only when their magnitude
            ' is larger.
            If j = 0 Then
                _dxy.X = XTrans
                _hdxy.X = _CalPolygon.BP(j).X - BasePoint.X
                _dxy.Y = YTrans
                _hdxy.Y = _CalPolygon.BP(j).Y - BasePoint.Y
            Else
                ' A larger X displacement stores the vertical offset, and a larger Y displacement
                ' the horizontal offset.
                If Math.Abs(XTrans) > Math.Abs(_dxy.X) Then
                    _dxy.X = XTrans
                    _hdxy.Y = _CalPolygon.BP(j).Y - BasePoint.Y
                End If
                If Math.Abs(YTrans) > Math.Abs(_dxy.Y) Then
                    _dxy.Y = YTrans
                    _hdxy.X = _CalPolygon.BP(j).X - BasePoint.X
                End If
            End If
        Next
    End Sub
    ''' <summary>
    ''' Puts the combination into the slot for one quantity, in place of the previous entry, so the
    ''' slot order stays fixed.
    ''' </summary>
    Private Sub SwapCombination(ByVal currentLoadCombination As InternalForces, ByVal index As Integer)
        _DefiniteForces.RemoveAt(index)
        _DefiniteForces.Insert(index, currentLoadCombination)
    End Sub
    ''' <summary>
    ''' Removes slots 6, 2 and 0 (Vy, Mz, Mx), going from high to low so the earlier indices still
    ''' point to the right entries. After that, entries whose Comment repeats an earlier one are
    ''' removed, keeping the first.
    ''' </summary>
    Private Sub DelDoubleCombination()
        _DefiniteForces.RemoveAt(6)
        _DefiniteForces.RemoveAt(2)
        _DefiniteForces.RemoveAt(0)
        ' Runs backwards so that removing entry i does not shift the entries not yet compared.
        For i As Integer = _DefiniteForces.Count - 1 To 0 Step -1
            For i1 As Integer = 0 To i - 1
                If _DefiniteForces(i).Comment.Equals(_DefiniteForces(i1).Comment) Then
                    _DefiniteForces.RemoveAt(i)
                    Exit For
                End If
            Next
        Next
    End Sub
    ''' <summary>
    ''' Limits the picked length: 1500 by default, 1300 for BRA_7, 1000 for BRA_8, and 2500 whenever
    ''' BRAPlus is active, which replaces the type limit. No selected type always fails.
    ''' </summary>
    Private Function CheckmaxBRALength(ByVal CurrentBRA As Integer) As Boolean
        Dim limit As Double = 0.001
        Dim maxLength As Double = 1500
        Select Case _SelectedBRA
            Case Data_BRA.eBRA.BRA_NONE
                Return False
            Case Data_BRA.eBRA.BRA_7
                maxLength = 1300
            Case Data_BRA.eBRA.BRA_8
                maxLength = 1000
        End Select
        If BRAPlus.Obj.Active Then
            maxLength = 2500
        End If
        ' The 0.001 margin absorbs rounding. Example: with the default, 1500.0005 passes and 1501
        ' fails with code 1100.
        If _BRALength > maxLength + limit Then
            _msgList.SetError(String.Format(_msgText(6), _BRALength, maxLength, "mm"), 1100) ': "Keine Länge für die Stütze mit vorhandener BRA vorhanden"
            Return False
        End If
        Return True
    End Function
    ''' <summary>
    ''' Checks the section thickness k and the cover against the table of the given 1-based type;
    ''' each failure adds its own message. The weld warnings below set _BendToReinforcement but
    ''' never fail the check.
    ''' </summary>
    Private Function CheckGeometry(ByVal CurrentBRA As Integer) As Boolean
        Dim geo As IGeoValue = _DataElement.GeoValue
        Dim geometryOk As Boolean = True
        Dim fmin As Double
        ' Both sides are rounded to three decimals before the comparison, so tiny floating-point
        ' differences do not fail it.
        If Math.Round(geo.k * 10, 3) < Math.Round(BRAData.Obj.Balustrade(CurrentBRA - 1).f_min, 3) Then
            geometryOk = False
            _msgList.SetError(String.Format(_DataElement.BRA.Marking + " : " + _msgText(2), (BRAData.Obj.Balustrade(CurrentBRA - 1).f_min / 10).ToString("N0")))
        End If
        '....................
        Dim cnom As Double = _DataElement.Reinforcement.Cnom
        If cnom < BRAData.Obj.Balustrade(CurrentBRA - 1).Cnom_i Then
            geometryOk = False
            _msgList.SetError(String.Format(_DataElement.BRA.Marking + " : " + _msgText(12), BRAData.Obj.Balustrade(CurrentBRA - 1).Cnom_i.ToString("N0"))) 'Min. Bewehrungsüberdeckung
        End If
        ' What remains of the section beside the element must reach Cnom_a. Example: k = 20 gives
        ' 200; minus i = 10 and cover 25 leaves 165.
        If geo.k * 10 - BRAData.Obj.Balustrade(CurrentBRA - 1).i - _DataElement.Reinforcement.Cnom < BRAData.Obj.Balustrade(CurrentBRA - 1).Cnom_a Then
            geometryOk = False
            _msgList.SetError(String.Format(_DataElement.BRA.Marking + " : " + _msgText(13), (BRAData.Obj.Balustrade(CurrentBRA - 1).Cnom_a + cnom + BRAData.Obj.Balustrade(CurrentBRA - 1).i).ToString("N0"))) 'Kragarm
        End If
        Dim cnom_laschrauben As Double = BRAData.Obj.Balustrade(CurrentBRA - 1).Cnom_i
        ' GeoCase 5 and 9 skip the warning; otherwise the available height depends on the
        ' implementation.
        Select Case _DataElement.GeoCase
            Case 5, 9
            Case Else
                Select Case _DataElement.BRA.Implementation
                    Case Data_BRA.eBRAImplementation.Balustrade
                        ' A balustrade compares h - d with the table length lb_gew plus the cover
                        ' Cnom_i, divided by 10.
                        If geo.h - geo.d < (BRAData.Obj.Balustrade(CurrentBRA - 1).lb_gew + cnom_laschrauben) / 10 Then
                            _msgList.SetWarning(String.Format("{0} : {1}", _DataElement.BRA.Marking, _msgText(3))) 'BRA evtl. direkt auf Bewehrung schweißen!
                            _BendToReinforcement = True
                        End If
                    Case Data_BRA.eBRAImplementation.RoofParapet
                        ' A roof parapet counts d plus the profile height minus t as the available
                        ' height.
                        fmin = BRAData.Obj.ProfilGeo(CurrentBRA - 1).h - BRAData.Obj.ProfilGeo(CurrentBRA - 1).t
                        If geo.d + fmin / 10 < (BRAData.Obj.Balustrade(CurrentBRA - 1).lb_gew + cnom_laschrauben) / 10 Then
                            _msgList.SetWarning(String.Format("{0} : {1}", _DataElement.BRA.Marking, _msgText(3))) 'BRA evtl. direkt auf Bewehrung schweißen!
                            _BendToReinforcement = True
                        End If
                End Select
        End Select
        Return geometryOk
    End Function
    ''' <summary>
    ''' Builds the marking text from the examination type, the implementation, the picked type and
    ''' length, and aB, then looks up the article number for it and stores both with the length in
    ''' DataElement.BRA. It is called before the final checks and again on success.
    ''' </summary>
    Private Sub BRA_Marking()
        Dim letters As String
        Dim hoehe As Double
        Dim dovtl As Boolean = False
        Select Case BRAData.Obj.TypeDesignExamination
            Case eTypeDesignExamination.BRA_2005
                letters = String.Empty
                Select Case _DataElement.BRA.Implementation
                    Case Data_BRA.eBRAImplementation.Balustrade
                        letters = "N"
                    Case Data_BRA.eBRAImplementation.RoofParapet
                        letters = "A"
                End Select
                If _DataElement.BRA.Type = Data_BRA.eBRAType.Adjust Then letters &= "J"
                ' The underscore in the enum name becomes the letters with spaces and a dash.
                ' Example: a name "BRA_3" with "N" gives "BRA N - 3".
                _DataElement.BRA.Marking = _SelectedBRA.ToString.Replace("_", String.Format(" {0} - ", letters))
                ' A length of -1 (none picked) is shown as "...".
                If _BRALength > 0 Then
                    _DataElement.BRA.Marking += " - " + _BRALength.ToString("0")
                Else
                    _DataElement.BRA.Marking += " - ..."
                End If

                If _DataElement.BRA.Type = Data_BRA.eBRAType.Adjust Then
                    If DataElement.GeoCase <> 5 And DataElement.GeoCase <> 9 Then
                        hoehe = CType(_DataElement.GeoValue, IGeoValue).aB * 10
                        hoehe = Math.Max(hoehe, 0)
                        ' Adjust types add the height aB*10 (negative values count as 0), shifted
                        ' by the cover difference to 25 and marked with "*" when the cover is not
                        ' 25. Example: aB = 4 and cover 30 give "45*".
                        If _DataElement.Reinforcement.Cnom <> 25 Then
                            _DataElement.BRA.Marking += " - " + (hoehe + _DataElement.Reinforcement.Cnom - 25).ToString("0") + "*"
                        Else
                            _DataElement.BRA.Marking += " - " + hoehe.ToString("0")
                        End If
                    Else
                        ' For GeoCase 5 and 9 the height is left out and SK is added later
                        ' instead.
                        dovtl = True
                    End If
                End If
            Case eTypeDesignExamination.BRA_2002
                ' The text after the letters is read from this list by the type number minus 1, so
                ' a type number above 8 has no entry.
                Dim lArr As Integer() = {100, 180, 300, 375, 500, 600, 750, 900}
                Dim letters2002 As String = String.Empty
                Select Case _DataElement.BRA.Implementation
                    Case Data_BRA.eBRAImplementation.Balustrade
                        letters2002 = "N"
                    Case Data_BRA.eBRAImplementation.RoofParapet
                        letters2002 = "A"
                End Select
                If _DataElement.BRA.Type = Data_BRA.eBRAType.Adjust Then letters2002 &= "J"
                _DataElement.BRA.Marking = String.Format("BRA {0} - ", letters2002)
                _DataElement.BRA.Marking += lArr(_SelectedBRA - 1).ToString
                _DataElement.BRA.Marking += " - " + _BRALength.ToString("0")
                hoehe = CType(_DataElement.GeoValue, IGeoValue).aB * 10
                ' aB*10 is rounded to the nearest ten up to 120. Example: 47 gives " - 50"; 125 or
                ' more is printed as is.
                If hoehe < 5 Then
                    _DataElement.BRA.Marking += " - 0"
                ElseIf hoehe < 15 Then
                    _DataElement.BRA.Marking += " - 10"
                ElseIf hoehe < 25 Then
                    _DataElement.BRA.Marking += " - 20"
                ElseIf hoehe < 35 Then
                    _DataElement.BRA.Marking += " - 30"
                ElseIf hoehe < 45 Then
                    _DataElement.BRA.Marking += " - 40"
                ElseIf hoehe < 55 Then
                    _DataElement.BRA.Marking += " - 50"
                ElseIf hoehe < 65 Then
                    _DataElement.BRA.Marking += " - 60"
                ElseIf hoehe < 75 Then
                    _DataElement.BRA.Marking += " - 70"
                ElseIf hoehe < 85 Then
                    _DataElement.BRA.Marking += " - 80"
                ElseIf hoehe < 95 Then
                    _DataElement.BRA.Marking += " - 90"
                ElseIf hoehe < 105 Then
                    _DataElement.BRA.Marking += " - 100"
                ElseIf hoehe < 115 Then
                    _DataElement.BRA.Marking += " - 110"
                ElseIf hoehe < 125 Then
                    _DataElement.BRA.Marking += " - 120"
                Else
                    _DataElement.BRA.Marking += " - " + (CType(_DataElement.GeoValue, IGeoValue).aB * 10).ToString("0")
                End If
        End Select
        _DataElement.BRA.Marking += " - L4"
        ' GeoCase 5, 7, 8 and 9, or an Adjust type where the height was left out, add " - SK".
        Select Case _DataElement.GeoCase
            Case 5, 7, 8, 9
                _DataElement.BRA.Marking += " - SK"
            Case Else
                If dovtl Then
                    _DataElement.BRA.Marking += " - SK"
                End If
        End Select
        If _DataElement.BRA.HighGradeReinforcement Then _DataElement.BRA.Marking += " [B500NR-SK]"
        _DataElement.BRA.Length = _BRALength
        ' The article number is looked up from the marking built so far; the overrides below
        ' replace or extend that result for specific cases.
        _DataElement.BRA.ArticleNumber = _ArtNum.GetArtNum(_DataElement.BRA.Marking)
        If _DataElement.BRA.HighGradeReinforcement Then _DataElement.BRA.ArticleNumber = "2242.009.00001"
        If Not dovtl And (_DataElement.BRA.ArticleNumber = "0242.140" Or _DataElement.BRA.ArticleNumber = "0242.130" Or _DataElement.BRA.ArticleNumber = "0242.120" Or _DataElement.BRA.ArticleNumber = "0242.110") AndAlso Not _DataElement.BRA.Marking.Contains("SK") Then _DataElement.BRA.Marking += " - SK"
        If _DataElement.BRA.ArticleNumber.IndexOf("1000") > 0 Then _DataElement.BRA.ArticleNumber = "1000201586"
        ' The double-anchor prefix is added last, so the article lookup above sees the marking
        ' without it.
        If _DataElement.BRA.DoubleAnchors Then _DataElement.BRA.Marking = "2 x " + _DataElement.BRA.Marking
    End Sub

End Class
