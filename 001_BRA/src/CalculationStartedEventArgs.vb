''' <summary>
''' Gets the count of needed steps to perform a task.
''' </summary>
Public Class CalculationStartedEventArgs
    Inherits EventArgs

    ''' <summary>
    ''' Gets or sets the amount of steps to be made to perform a task
    ''' </summary>
    ''' <value>An Integer to indicate the amount of steps to be performed for a task</value>
    ''' <returns>Returns the amount of steps to be made to perform a task</returns>
    Public Property CountCalculationSteps() As Integer
        Get
            Return _CountCalculationSteps
        End Get
        Set(value As Integer)
            _CountCalculationSteps = value
        End Set
    End Property
    ''' <summary>
    ''' Stored as given. Zero or negative counts are not rejected here.
    ''' </summary>
    Private _CountCalculationSteps As Integer

    ''' <summary>
    ''' Creates an instance of the CalculationStartedEventArgs class.
    ''' </summary>
    ''' <param name="CountCalculationSteps">The amount of steps to be made to perform a task</param>
    Public Sub New(ByVal CountCalculationSteps As Integer)
        ' The count can still be changed through the property after construction.
        _CountCalculationSteps = CountCalculationSteps
    End Sub

End Class
