''' <summary>
''' The class represents the structure tree object of a load combination.
''' </summary>
Public Class LoadCombinationObjectTree : Inherits LoadCombination
    Private m_Combination As ASFrame.Calculation.ILoadCombination

    Protected Sub New()
        'Standard Constructor
    End Sub
    Protected Sub New(ByVal Formular As String)
        MyBase.New(Formular, False)
    End Sub
    Protected Sub New(ByVal Formular As String, ByVal L1IsDeadLoad As Boolean)
        MyBase.New(Formular, L1IsDeadLoad)
    End Sub
    ''' <summary>
    ''' Stores the formula and the ILoadCombination exactly as given; only the parameterless base
    ''' constructor runs, so no combinations are generated, CombinationsList stays empty and
    ''' BaseFormular stays Nothing.
    ''' </summary>
    Public Sub New(ByVal formular As String, ByVal combination As ASFrame.Calculation.ILoadCombination)
        m_Formular = formular
        m_Combination = combination
    End Sub

    Public ReadOnly Property Combination() As ASFrame.Calculation.ILoadCombination
        Get
            Return m_Combination
        End Get
    End Property
End Class
