''' <summary>
''' Abstraction from MeasurementUnit(Of SelfT as MeasurementUnit) to allow generic parameters
''' </summary>
<Serializable()>
Public MustInherit Class MeasurementUnit

#Region "Private fields"

    ''' <summary>
    ''' Count of this unit per base unit. FromBaseunit multiplies by it and ToBaseunit divides by
    ''' it.
    ''' </summary>
    Private ReadOnly m_factor As Double

    ''' <summary>
    ''' Added after scaling, for units whose zero point is shifted from the base unit's zero.
    ''' </summary>
    Private ReadOnly m_offset As Double

    Private ReadOnly m_name As String

    Private ReadOnly m_symbol As String

#End Region

#Region "Constructor"

    ''' <summary>
    ''' Fixes the offset at 0, so the unit is a pure scale of the base unit.
    ''' </summary>
    Protected Sub New(symbol As String, localName As String, factor As Double)
        Me.New(symbol, localName, factor, 0)
    End Sub

    Protected Sub New(symbol As String, localName As String, factor As Double, offset As Double)
        Me.m_symbol = symbol
        Me.m_name = localName
        Me.m_factor = factor
        Me.m_offset = offset
    End Sub

#End Region

#Region "Public properties"

    Public ReadOnly Property Symbol As String
        Get
            Return Me.m_symbol
        End Get
    End Property

    Public ReadOnly Property Name As String
        Get
            Return Me.m_name
        End Get
    End Property

    Public ReadOnly Property Factor As Double
        Get
            Return Me.m_factor
        End Get
    End Property

    Public ReadOnly Property Offset As Double
        Get
            Return Me.m_offset
        End Get
    End Property

#End Region

#Region "Public functions"

    ''' <summary>
    ''' return a base unit value for this unit
    ''' </summary>
    Public Overridable Function ToBaseunit(ByVal value As Double) As Double
        ' With factor 100 and offset 0, a value of 200 converts back to 2 base units.
        Return (value - Me.Offset) / Me.Factor
    End Function

    ''' <summary>
    ''' return a unit specific value for this unit
    ''' </summary>
    Public Overridable Function FromBaseunit(ByVal value As Double) As Double
        ' With factor 100, 2 base units become 200. Because the offset is applied after scaling
        ' here and removed before dividing in ToBaseunit, the two methods undo each other whenever
        ' the factor is non-zero.
        Return value * Me.Factor + Me.Offset
    End Function

#End Region

End Class
