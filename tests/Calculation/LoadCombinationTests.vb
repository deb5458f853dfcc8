Imports SellaVia.Calculation
Imports Xunit

Public Class LoadCombinationTests
    <Fact>
    Public Sub Smoke()
        Dim lc As New LoadCombination()
        Assert.NotNull(lc.CombinationsList)
    End Sub
End Class
