''' <summary>
''' Abstraction from MeasurementBase(Of UnitType As MeasurementUnit, Of SelfT  as MeasurementBase) to allow generic parameters using a specific unit
''' </summary>
<Serializable()>
Public MustInherit Class MeasurementBase
    Implements ICloneable

#Region "Constructor"

    Protected Sub New()
    End Sub

#End Region

#Region "Public Property"

    Protected mValueSI As Double
    ''' <summary>
    ''' Get or sets the internal value stored in SI-Units
    ''' </summary>
    ''' <value>The internal storage value.</value>
    Public Property ValueSI() As Double
        Get
            Return mValueSI
        End Get
        Set(value As Double)
            mValueSI = value
        End Set
    End Property

#End Region

#Region "Public function"

    Public Function Clone() As Object Implements ICloneable.Clone
        ' Passing True allows a non-public parameterless constructor, which every subclass
        ' needs. Only ValueSI is copied.
        Dim result As MeasurementBase = Activator.CreateInstance(Me.GetType, True)
        result.ValueSI = Me.ValueSI
        Return result
    End Function

    Public Function GetAllUnits() As MeasurementUnit()
        ' Found by name through reflection, so the runtime type must expose a public GetUnits
        ' method. Otherwise GetMethod returns Nothing and the call fails.
        Return Me.GetType().GetMethod("GetUnits").Invoke(Me, Nothing)
    End Function

#End Region

End Class
