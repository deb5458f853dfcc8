Imports Xunit

Public Class ArtNumTests

    <Fact>
    Public Sub ReturnsTheArticleNumberOfAKnownMarkingAndTheFallbackOtherwise()
        Dim a As New ArtNum
        a.SetValues()
        ' Marking 805 finds no entry, so GetArtNum gives the fallback 1000201586, the same number
        ' the adjustable test expects outside every width range.
        Assert.Equal("1000170800", a.GetArtNum("BRA N - 7 - 800 - L4"))
        Assert.Equal("1000201586", a.GetArtNum("BRA N - 7 - 805 - L4"))
    End Sub

    <Fact>
    Public Sub AdjustableTypesAreLookedUpByWidthRange()
        Dim a As New ArtNum
        a.SetValues()
        Assert.Equal("1000370800", a.GetArtNum("BRA NJ - 7 - 800 - 35 - L4"))
        ' A width of 150 lies in no range and so gets the fallback.
        Assert.Equal("1000201586", a.GetArtNum("BRA NJ - 7 - 800 - 150 - L4"))
        ' A starred height (cover other than 25) is no width.
        Assert.Equal("1000201586", a.GetArtNum("BRA NJ - 7 - 800 - 35* - L4"))
    End Sub

End Class
