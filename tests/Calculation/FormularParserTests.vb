Imports System.Globalization
Imports System.Threading
Imports Xunit

''' <summary>
''' ADFormularParser as CalBRA.CalLoadCombi uses it. The parser is one shared object, so these
''' run in the collection of the calculation tests, never beside them.
''' </summary>
<Collection("BRA session")>
Public Class FormularParserTests
    <Fact>
    Public Sub EvaluatesCombination_AndFlagsMalformedOne()
        Dim old As CultureInfo = Thread.CurrentThread.CurrentCulture
        Try
            Thread.CurrentThread.CurrentCulture = CultureInfo.InvariantCulture
            ADFormularParser.Obj.Formular = "1.35*(1.2+3.4)+1.5*-0.7"
            Assert.False(ADFormularParser.Obj.IsError)
            Assert.Equal(5.16, ADFormularParser.Obj.Result, 9)

            ADFormularParser.Obj.Formular = "1.35*(1.2+3.4"
            Assert.True(ADFormularParser.Obj.IsError)
        Finally
            Thread.CurrentThread.CurrentCulture = old
        End Try
    End Sub

    <Fact>
    Public Sub DecimalCommaCulture_CombinationWrittenAsCalBRADoes_Evaluates()
        ' The builders write factors with {0:N2}/{0:N1} and CalLoadCombi puts in Double.ToString,
        ' both in the current culture: under de-DE "1,35*L1+1,5*L2" with L2 = -0.25 and a tiny L1.
        Dim old As CultureInfo = Thread.CurrentThread.CurrentCulture
        Try
            Thread.CurrentThread.CurrentCulture = New CultureInfo("de-DE")
            Dim ff As String = String.Format("{0:N2}*L1+{1:N1}*L2", 1.35, 1.5)
            ff = ff.Replace("L2", (-0.25).ToString).Replace("L1", (0.000012).ToString)
            ADFormularParser.Obj.Formular = ff
            Assert.False(ADFormularParser.Obj.IsError, ff)
            Assert.Equal(1.35 * 0.000012 - 1.5 * 0.25, ADFormularParser.Obj.Result, 12)
        Finally
            Thread.CurrentThread.CurrentCulture = old
        End Try
    End Sub
End Class
