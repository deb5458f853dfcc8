Imports SellaVia.Measurement

''' <summary>
''' Wind on a vertical wall to DIN EN 1991-1-4 with the German national annex: the velocity
''' pressure qz from the simplified table for the wind zone and site, the pressure we = qz * cpe
''' on wall region A to E, and for a free-standing wall (section 7.4.1) the resultant Wk,res on
''' the wall piece from startX to endX and its position ek,res from startX.
''' </summary>
<Serializable()>
Public Class WindOnVerticalWall

#Region "Enums"

    ''' <summary>
    ''' Wind zones 1 to 4 of the national annex.
    ''' </summary>
    Public Enum WindZoneType
        Null
        First
        Second
        Third
    End Enum

    ''' <summary>
    ''' Site of the simplified velocity pressures: III inland, II coast, I islands of the North
    ''' Sea. The order is that of the wizard's ground combo, which is indexed by this value.
    ''' </summary>
    Public Enum GeneralRuleGroundCategoryType
        III
        I
        II
    End Enum

    Public Enum WallRegionType
        A
        B
        C
        D
        E
    End Enum

#End Region

#Region "Fields"

    ''' <summary>
    ''' The tables are read once from the embedded data and are not serialized.
    ''' </summary>
    Private Shared ReadOnly _qData As IqValue = New qXMLData
    Private Shared ReadOnly _cpeData As ICpeValue = New cpeXMLData

    ''' <summary>
    ''' h/d of the rows of the cpe table; values in between are interpolated linearly.
    ''' </summary>
    Private Shared ReadOnly _cpeRatios As Double() = {5, 1, 0.25}

    ''' <summary>
    ''' Free-standing wall, solidity 1, no return corners (table 7.9): cp,net of regions A to D
    ''' for l/h &lt;= 3, 5 and &gt;= 10. The regions end 0.3 h, 2 h and 4 h from the free end.
    ''' </summary>
    Private Shared ReadOnly _cpnetRatios As Double() = {3, 5, 10}
    Private Shared ReadOnly _cpnet As Double()() = {New Double() {2.3, 1.4, 1.2, 1.2}, New Double() {2.9, 1.8, 1.4, 1.2}, New Double() {3.4, 2.1, 1.7, 1.2}}
    Private Shared ReadOnly _cpnetRegionEnds As Double() = {0.3, 2, 4, Double.PositiveInfinity}

    Private _h As New Linear
    Private _b As New Linear
    Private _d As New Linear
    Private _wh As New Linear
    Private _wl As New Linear
    Private _x_w As New Linear
    Private _h_w As New Linear
    Private _totalLength As New Linear
    Private _startX As New Linear
    Private _endX As New Linear
    Private _A As New Surface
    Private _Wkres As New Pointload
    Private _ekres As New Linear

#End Region

#Region "Properties"

    Public Property WindZone As WindZoneType
    Public Property GeneralRuleGroundCategory As GeneralRuleGroundCategoryType
    Public Property WallRegion As WallRegionType
    Public Property IsFreiStehend As Boolean

    ''' <summary>
    ''' Height of the building.
    ''' </summary>
    Public Property h(unit As MeasurementUnit(Of Linear)) As Double
        Get
            Return _h(unit)
        End Get
        Set(value As Double)
            _h(unit) = value
        End Set
    End Property

    ''' <summary>
    ''' Width of the building across the wind.
    ''' </summary>
    Public Property b(unit As MeasurementUnit(Of Linear)) As Double
        Get
            Return _b(unit)
        End Get
        Set(value As Double)
            _b(unit) = value
        End Set
    End Property

    ''' <summary>
    ''' Depth of the building along the wind.
    ''' </summary>
    Public Property d(unit As MeasurementUnit(Of Linear)) As Double
        Get
            Return _d(unit)
        End Get
        Set(value As Double)
            _d(unit) = value
        End Set
    End Property

    ''' <summary>
    ''' Height of the free-standing wall.
    ''' </summary>
    Public Property wh(unit As MeasurementUnit(Of Linear)) As Double
        Get
            Return _wh(unit)
        End Get
        Set(value As Double)
            _wh(unit) = value
        End Set
    End Property

    ''' <summary>
    ''' Length of the free-standing wall piece.
    ''' </summary>
    Public Property wl(unit As MeasurementUnit(Of Linear)) As Double
        Get
            Return _wl(unit)
        End Get
        Set(value As Double)
            _wl(unit) = value
        End Set
    End Property

    Public Property x_w(unit As MeasurementUnit(Of Linear)) As Double
        Get
            Return _x_w(unit)
        End Get
        Set(value As Double)
            _x_w(unit) = value
        End Set
    End Property

    Public Property h_w(unit As MeasurementUnit(Of Linear)) As Double
        Get
            Return _h_w(unit)
        End Get
        Set(value As Double)
            _h_w(unit) = value
        End Set
    End Property

    ''' <summary>
    ''' Length of the whole free-standing wall, measured from its free end.
    ''' </summary>
    Public Property totalLength(unit As MeasurementUnit(Of Linear)) As Double
        Get
            Return _totalLength(unit)
        End Get
        Set(value As Double)
            _totalLength(unit) = value
        End Set
    End Property

    Public Property startX(unit As MeasurementUnit(Of Linear)) As Double
        Get
            Return _startX(unit)
        End Get
        Set(value As Double)
            _startX(unit) = value
        End Set
    End Property

    Public Property endX(unit As MeasurementUnit(Of Linear)) As Double
        Get
            Return _endX(unit)
        End Get
        Set(value As Double)
            _endX(unit) = value
        End Set
    End Property

    ''' <summary>
    ''' Loaded area, which chooses between cpe,1 and cpe,10.
    ''' </summary>
    Public Property A(unit As MeasurementUnit(Of Surface)) As Double
        Get
            Return _A(unit)
        End Get
        Set(value As Double)
            _A(unit) = value
        End Set
    End Property

    ''' <summary>
    ''' cpe of the wall region for h/d and the loaded area: cpe,1 up to 1 m², cpe,10 from 10 m²,
    ''' in between cpe,1 - (cpe,1 - cpe,10) * log10(A).
    ''' </summary>
    Public ReadOnly Property cpe As Double
        Get
            Dim region = WallRegion.ToString
            Dim cpe1 = ByRatio(_h(Linear.m) / _d(Linear.m), _cpeRatios, Function(row) _cpeData.GetCpe1(row, region))
            Dim cpe10 = ByRatio(_h(Linear.m) / _d(Linear.m), _cpeRatios, Function(row) _cpeData.GetCpe10(row, region))
            Dim area = _A(Surface.m2)
            If area <= 1 Then Return cpe1
            If area >= 10 Then Return cpe10
            Return cpe1 - (cpe1 - cpe10) * Math.Log10(area)
        End Get
    End Property

    ''' <summary>
    ''' Result of the last WkresCalculation.
    ''' </summary>
    Public ReadOnly Property Wkres(unit As MeasurementUnit(Of Pointload)) As Double
        Get
            Return _Wkres(unit)
        End Get
    End Property

    ''' <summary>
    ''' Position of Wk,res from startX, from the last WkresCalculation.
    ''' </summary>
    Public ReadOnly Property ekres(unit As MeasurementUnit(Of Linear)) As Double
        Get
            Return _ekres(unit)
        End Get
    End Property

#End Region

#Region "Calculation"

    ''' <summary>
    ''' Velocity pressure at the height z; above 25 m the table throws.
    ''' </summary>
    Public Function QzCalculation(z As Linear, unit As MeasurementUnit(Of Distributedload)) As Double
        Return Distributedload.Create(_qData.GetqValue(qRow, z(Linear.m)), Distributedload.kN_m2)(unit)
    End Function

    Public Function WeCalculation(z As Linear, unit As MeasurementUnit(Of Distributedload)) As Double
        Return QzCalculation(z, unit) * cpe
    End Function

    ''' <summary>
    ''' Wk,res = qz * wh * sum of cp,net over the wall piece from startX to endX, whose regions
    ''' follow from wh and totalLength; ek,res is the position of the resultant from startX.
    ''' </summary>
    Public Function WkresCalculation(z As Linear, unit As MeasurementUnit(Of Pointload)) As Double
        Dim height = _wh(Linear.m)
        Dim cp = New Double(3) {}
        For i As Integer = 0 To 3
            cp(i) = ByRatio(_totalLength(Linear.m) / height, _cpnetRatios, Function(row) _cpnet(row)(i))
        Next

        Dim sum As Double = 0
        Dim moment As Double = 0
        Dim regionStart As Double = 0
        For i As Integer = 0 To 3
            Dim x1 = Math.Max(regionStart, _startX(Linear.m))
            Dim x2 = Math.Min(_cpnetRegionEnds(i) * height, _endX(Linear.m))
            If x2 > x1 Then
                sum += cp(i) * (x2 - x1)
                moment += cp(i) * (x2 - x1) * ((x1 + x2) / 2 - _startX(Linear.m))
            End If
            regionStart = _cpnetRegionEnds(i) * height
        Next

        _Wkres(Pointload.kN) = QzCalculation(z, Distributedload.kN_m2) * height * sum
        _ekres(Linear.m) = moment / sum
        Return _Wkres(unit)
    End Function

    ''' <summary>
    ''' Row of the velocity pressure table for the wind zone and site.
    ''' </summary>
    Private ReadOnly Property qRow As Integer
        Get
            Select Case WindZone
                Case WindZoneType.Null
                    Return 0
                Case WindZoneType.First
                    Return If(GeneralRuleGroundCategory = GeneralRuleGroundCategoryType.III, 1, 2)
                Case WindZoneType.Second
                    Return If(GeneralRuleGroundCategory = GeneralRuleGroundCategoryType.III, 3, 4)
                Case Else
                    Select Case GeneralRuleGroundCategory
                        Case GeneralRuleGroundCategoryType.III
                            Return 5
                        Case GeneralRuleGroundCategoryType.II
                            Return 6
                        Case Else
                            Return 7
                    End Select
            End Select
        End Get
    End Property

    ''' <summary>
    ''' Value for a ratio from rows given for descending or ascending ratios, interpolated
    ''' linearly and held constant beyond the first and last row.
    ''' </summary>
    Private Shared Function ByRatio(ratio As Double, ratios As Double(), value As Func(Of Integer, Double)) As Double
        If Double.IsNaN(ratio) OrElse (ratio - ratios(0)) * (ratios(1) - ratios(0)) <= 0 Then Return value(0)
        For row As Integer = 1 To ratios.Length - 1
            If (ratio - ratios(row)) * (ratios(row - 1) - ratios(row)) >= 0 Then
                Return value(row) + (value(row - 1) - value(row)) * (ratio - ratios(row)) / (ratios(row - 1) - ratios(row))
            End If
        Next
        Return value(ratios.Length - 1)
    End Function

#End Region

End Class
