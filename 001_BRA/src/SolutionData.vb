''' <summary>
''' Lazily created singleton of StructureData for this assembly. GetInstance builds it on the first
''' call while holding a shared Mutex, so concurrent first callers receive one instance.
''' </summary>
Public Class SolutionData
  Inherits SellaVia.Data.StructureData

  Private Shared locData As SolutionData
  Private Shared locMutex As New Threading.Mutex

  Public Shared Function GetInstance() As SolutionData
    locMutex.WaitOne()
    Try
      If locData Is Nothing Then
        locData = New SolutionData()
      End If
    Finally
      locMutex.ReleaseMutex()
    End Try
    Return locData
  End Function

  Protected Sub New()
    MyBase.New(GetType(SolutionData).Assembly, "")
  End Sub
End Class
