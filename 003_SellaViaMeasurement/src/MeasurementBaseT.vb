Imports System.Reflection
Imports System.Text.RegularExpressions

''' <summary>
''' Base of every quantity: TSelf is the quantity class itself and TUnit its unit type. The
''' value is held in ValueSI (the base unit) and read or set in any unit through the default
''' property, e.g. x(Linear.cm) = 250 gives x(Linear.m) = 2.5.
''' </summary>
<Serializable()>
Public MustInherit Class MeasurementBase(Of TSelf As MeasurementBase(Of TSelf, TUnit), TUnit As MeasurementUnit(Of TSelf))
    Inherits MeasurementBase

#Region "Constructor"

    Protected Sub New()
    End Sub

#End Region

#Region "Public Property"

    ''' <summary>
    ''' The value in the given unit; setting it stores the value converted to the base unit.
    ''' </summary>
    Default Public Property Item(unit As TUnit) As Double
        Get
            Return unit.FromBaseunit(ValueSI)
        End Get
        Set(value As Double)
            ValueSI = unit.ToBaseunit(value)
        End Set
    End Property

#End Region

#Region "Public function"

    ''' <summary>
    ''' All units of TSelf: its public shared fields of the unit type, in declaration order.
    ''' </summary>
    Public Function GetUnits() As TUnit()
        Return Units()
    End Function

    Public Overridable Overloads Function ToString(unit As TUnit, showUnitSymbol As Boolean) As String
        If showUnitSymbol Then
            Return String.Format("{0} {1}", Me(unit), unit.Symbol)
        Else
            Return String.Format("{0}", Me(unit))
        End If
    End Function

    Public Shared Function Create(value As Double, unit As TUnit) As TSelf
        Dim result As TSelf = Activator.CreateInstance(GetType(TSelf), True)
        result(unit) = value
        Return result
    End Function

    ''' <summary>
    ''' Reads a number followed by a unit symbol, e.g. "2.5 m" or "250cm". The number is read in
    ''' the current culture; a missing or unknown unit symbol throws a FormatException.
    ''' </summary>
    Public Shared Function Parse(text As String) As TSelf
        Dim m = Regex.Match(text, "^\s*([-+]?(?:\d+[.,]?\d*|[.,]\d+)(?:[eE][-+]?\d+)?)\s*(.*?)\s*$")
        If Not m.Success Then
            Throw New FormatException(String.Format("The expression <{0}> is not a number with a unit.", text))
        End If
        Dim symbol = m.Groups(2).Value
        For Each unit In Units()
            If unit.Symbol = symbol Then
                Return Create(Double.Parse(m.Groups(1).Value), unit)
            End If
        Next
        Throw New FormatException(String.Format("The unit <{0}> is unknown.", symbol))
    End Function

    Public Shared Function TryParse(text As String, ByRef result As TSelf) As Boolean
        Try
            result = Parse(text)
            Return True
        Catch ex As Exception
            result = Nothing
            Return False
        End Try
    End Function

#End Region

#Region "Private function"

    Private Shared Function Units() As TUnit()
        Dim list As New List(Of TUnit)
        For Each f In GetType(TSelf).GetFields(BindingFlags.Public Or BindingFlags.Static)
            If GetType(TUnit).IsAssignableFrom(f.FieldType) Then list.Add(f.GetValue(Nothing))
        Next
        Return list.ToArray
    End Function

#End Region

End Class
