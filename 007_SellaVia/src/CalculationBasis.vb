''' <summary>
''' Template for calculations: Calculation raises CalculatinStarted, runs the derived class's
''' ClassCalculation, then raises IsCalculated, so handlers see both ends of every run.
''' </summary>
Public MustInherit Class CalculationBasis

#Region " Events "
    Public Event CalculatinStarted()
    Public Event IsCalculated()
#End Region

#Region " Public Methods "
    Public Sub Calculation()
        OnCalculationStarted()                                              ' Starts the calculation
        ' If ClassCalculation throws, IsCalculated is never raised, and listeners only receive the
        ' start event.
        Me.ClassCalculation()                                               ' Calculation will be started
        OnIsCalculated()                                                    ' All nessary data is calculated
    End Sub
#End Region

#Region " Public MustOverride Methods "
    Protected MustOverride Sub ClassCalculation()
#End Region

#Region " Protected Methods "
    Protected Sub OnCalculationStarted()
        RaiseEvent CalculatinStarted()
    End Sub

    Protected Sub OnIsCalculated()
        RaiseEvent IsCalculated()
    End Sub
#End Region

End Class
