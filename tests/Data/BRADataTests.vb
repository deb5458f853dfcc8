Imports Xunit

Public Class BRADataTests

    Private Shared ReadOnly Norms As Data_Element.eNorm() = {Data_Element.eNorm.DIN, Data_Element.eNorm.ÖNORM, Data_Element.eNorm.NF, Data_Element.eNorm.SIA}
    Private Shared ReadOnly Editions As eTypeDesignExamination() = {eTypeDesignExamination.BRA_2005, eTypeDesignExamination.BRA_2002}

    <Fact>
    Public Sub LoadsEveryTableForEachEditionNormAndGrade()
        ' Two editions, four norms and two reinforcement grades give 16 fresh BRAData objects, so
        ' no setting carries over from one check to the next.
        For Each edition In Editions
            For Each norm In Norms
                For Each highGrade In {False, True}
                    Dim data As New BRAData
                    data.TypeDesignExamination = edition
                    data.Norm = norm
                    data.HighGradeReinforcement = highGrade
                    Dim what As String = String.Format("{0} {1} {2}", edition, norm, highGrade)
                    For Each table As DataTable In New DataTable() {data.ProfilGeo, data.SectionProperties, data.Resistance, data.Balustrade, data.BasePlate, data.Bearing, data.Temperature, data.Length}
                        ' Each table must be named BRA and hold eight rows, one for each index 0
                        ' to 7 used below and in the other tests.
                        Assert.True(table IsNot Nothing AndAlso table.TableName = "BRA" AndAlso table.Rows.Count = 8, what)
                    Next
                    For i As Integer = 0 To 7
                        ' The lengths are read in table order and taken as the first one long enough.
                        Dim lengths = data.Length(i).GetLengthRows
                        Assert.True(lengths.Length >= 4, what)
                        For j As Integer = 1 To lengths.Length - 1
                            ' The check is strictly greater, so equal or unordered lengths in a
                            ' file fail the test.
                            Assert.True(lengths(j).L > lengths(j - 1).L, what)
                        Next
                    Next
                Next
            Next
        Next
    End Sub

    <Fact>
    Public Sub ChangingNormOrEditionReloadsTheMatchingFiles()
        Dim data As New BRAData
        ' This value is read from a new object with no setting changed; switching back to DIN
        ' later must give the same value again.
        Dim din2005 As Double = data.Resistance(7).Mpl_yd
        Assert.Equal("BRA 1", data.ProfilGeo(0).Name)
        Assert.Equal(400.0, data.Length(0).GetLengthRows(1).L)

        ' SIA follows the edition for the resistance and always reads the Swiss lengths.
        data.Norm = Data_Element.eNorm.SIA
        Assert.True(data.Resistance(7).Mpl_yd < din2005)
        Assert.Equal(700.0, data.Length(0).GetLengthRows(2).L)
        data.TypeDesignExamination = eTypeDesignExamination.BRA_2002
        ' Under BRA_2002 both the resistance and the geometry tables start at BRA 100 instead of
        ' BRA 1, while SIA's third length stays at 700.
        Assert.Equal("BRA 100", data.Resistance(0).Name)
        Assert.Equal("BRA 100", data.ProfilGeo(0).Name)
        Assert.Equal(700.0, data.Length(0).GetLengthRows(2).L)

        ' DIN reads the same resistance file for every edition, and the edition's lengths.
        data.Norm = Data_Element.eNorm.DIN
        Assert.Equal(din2005, data.Resistance(7).Mpl_yd)
        ' Back on DIN but still under BRA_2002, the third length is 800, not SIA's 700.
        Assert.Equal(800.0, data.Length(0).GetLengthRows(2).L)

        ' The balustrade has a French file but no Austrian one; the temperature has both.
        Dim cnomDIN As Double = data.Balustrade(0).Cnom_i
        Dim tempDIN As Double = data.Temperature(0).M_zd_lo_deltaT_1
        data.Norm = Data_Element.eNorm.ÖNORM
        ' The value is still equal after the switch, so the ÖNORM balustrade values match those
        ' read under DIN.
        Assert.Equal(cnomDIN, data.Balustrade(0).Cnom_i)
        Assert.True(data.Temperature(0).M_zd_lo_deltaT_1 > tempDIN)
        data.Norm = Data_Element.eNorm.NF
        Assert.True(data.Balustrade(0).Cnom_i > cnomDIN)
        Dim lbNF As Double = data.Balustrade(0).lb_gew
        data.HighGradeReinforcement = True
        ' Within NF, turning on the high-grade reinforcement alone lowers lb_gew.
        Assert.True(data.Balustrade(0).lb_gew < lbNF)
    End Sub

    <Fact>
    Public Sub EveryBearingAndBasePlateFindsItsRailAndScrews()
        For Each edition In Editions
            Dim data As New BRAData
            data.TypeDesignExamination = edition
            For i As Integer = 0 To 7
                ' The keys as the sketch (IBRAGraphic, Graphic_Screw) and Data_Element.GetJoint build them.
                Dim bolt As String = data.Bearing(i).Bolt
                ' Rows.Find needs a primary key on each geometry table and returns Nothing for a
                ' missing key, which NotNull reports.
                Assert.NotNull(data.RailGeo.Rows.Find("HTA " & data.Bearing(i).Rail))
                ' The bolt text up to its first hyphen is the HSScrewGeo key, and three characters
                ' from its first M make the ScrewGeo key. A bolt with no hyphen would make
                ' Substring throw.
                Assert.NotNull(data.HSScrewGeo.Rows.Find(bolt.Substring(0, bolt.IndexOf("-"))))
                Assert.NotNull(data.ScrewGeo.Rows.Find(bolt.Substring(bolt.IndexOf("M"), 3)))
                Dim screw As String = data.BasePlate(i).Screw
                ' The base plate's screw key is its text from the first M to the end.
                Assert.NotNull(data.ScrewGeo.Rows.Find(screw.Substring(screw.IndexOf("M"))))
            Next
        Next
    End Sub

End Class
