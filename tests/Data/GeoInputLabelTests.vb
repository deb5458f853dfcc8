Imports Xunit

Public Class GeoInputLabelTests

    ''' <summary>
    ''' Each call builds a new dataset from the XML resource embedded in the assembly that defines
    ''' GeoInputLabel, so tests do not share rows.
    ''' </summary>
    Private Shared Function Load(resource As String) As GeoInputLabel
        Dim ds As New GeoInputLabel
        ds.ReadXml(GetType(GeoInputLabel).Assembly.GetManifestResourceStream(resource))
        Return ds
    End Function

    <Fact>
    Public Sub GivesLabelsDefaultsAndLimitsOfAGeometryCase()
        Dim ds As GeoInputLabel = Load("BRA.GeoInputLabel.xml")
        ' Case 6 (row 5) shows 17 fields; hh is its tenth field, the control frmInput hooks for it.
        Dim label = CType(ds.Tables.Item("Label").Rows(5), GeoInputLabel.LabelRow)
        Dim values = CType(ds.Tables.Item("Values").Rows(5), GeoInputLabel.ValuesRow)
        Dim min = CType(ds.Tables.Item("Min").Rows(5), GeoInputLabel.MinRow)
        Dim max = CType(ds.Tables.Item("Max").Rows(5), GeoInputLabel.MaxRow)
        Assert.Equal("hh", label.C10)
        Assert.Equal("k5", label.C17)
        Assert.Equal("", label.C18)
        ' Row 5 of Label, Values, Min and Max describes the same case, so the default of field 10
        ' must lie within its limits.
        Assert.True(min.C10 <= values.C10 AndAlso values.C10 <= max.C10)
        ' The limits of field 13 must span a non-empty range.
        Assert.True(min.C13 < max.C13)
    End Sub

End Class
