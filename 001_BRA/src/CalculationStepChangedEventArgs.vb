Imports System
''' <summary>
''' Event data carrying the number of the step now in progress. The value is stored as given and
''' is not checked against any total.
''' </summary>
Public Class CalculationStepChangedEventArgs
    Inherits EventArgs

    ''' <summary>
    '''    Gets or sets the actual number of steps which are done to perform a task.
    ''' </summary>
    ''' <value>An Integer to indicate the actual step which is currently performed.</value>
    ''' <returns>Returns the actual step which is currently performed.</returns>
    Public Property CurrentStep() As Integer
        Get
            Return _CurrentStep
        End Get
        Set(value As Integer)
            _CurrentStep = value
        End Set
    End Property
    Private _CurrentStep As Integer

    ''' <summary>
    ''' Creates an instance of the CalculationStepChangedEventArgs
    ''' class.
    ''' </summary>
    ''' <param name="CurrentStep">The current step to be made to perform the task</param>
    Public Sub New(ByVal CurrentStep As Integer)
        _CurrentStep = CurrentStep
    End Sub

End Class
