Imports Xunit

Public Class GeoInputLabelTests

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
        Assert.True(min.C10 <= values.C10 AndAlso values.C10 <= max.C10)
        Assert.True(min.C13 < max.C13)
    End Sub

    <Fact>
    Public Sub EveryCaseHasItsFieldsWithDefaultsWithinTheLimits()
        ' Fields shown per case (frmInput.5 InitGeoInput) and the field hooked as hh.
        Dim shown As Integer() = {5, 8, 12, 12, 8, 17, 5, 9, 8}
        Dim hh As Integer() = {3, 5, 8, 8, 5, 10, 3, 6, 5}
        For Each resource In {"BRA.GeoInputLabel.xml", "BRA.GeoInputLabelA4.xml"}
            Dim ds As GeoInputLabel = Load(resource)
            ' frmInput clears before reading the other file, so the rows must not pile up.
            ds.Clear()
            ds.ReadXml(GetType(GeoInputLabel).Assembly.GetManifestResourceStream(resource))
            For Each name In {"Label", "Values", "Min", "Max"}
                Assert.Equal(9, ds.Tables(name).Rows.Count)
            Next
            For geoCase As Integer = 1 To 9
                Dim label As DataRow = ds.Tables("Label").Rows(geoCase - 1)
                Assert.Equal("hh", label("C" & hh(geoCase - 1)))
                For c As Integer = 1 To 20
                    Dim v As Single = CSng(ds.Tables("Values").Rows(geoCase - 1)("C" & c))
                    Dim lo As Single = CSng(ds.Tables("Min").Rows(geoCase - 1)("C" & c))
                    Dim hi As Single = CSng(ds.Tables("Max").Rows(geoCase - 1)("C" & c))
                    Assert.Equal(c <= shown(geoCase - 1), CStr(label("C" & c)) <> "")
                    Assert.True(lo <= v AndAlso v <= hi, String.Format("{0} case {1} C{2}", resource, geoCase, c))
                Next
            Next
        Next
    End Sub

End Class
