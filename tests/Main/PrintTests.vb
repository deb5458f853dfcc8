Imports System.IO
Imports System.Windows.Forms
Imports BRA
Imports Xunit

''' <summary>
''' File>Print of a calculated position: the print options, the print dialog and the result pages
''' (page frame and PageResult) printed through PrintDocument to a file.
''' </summary>
<Collection("MainWindow"), Trait("Process", "MainWindow")>
Public Class PrintTests
    Private ReadOnly W As MainWindow

    Public Sub New(ByVal Fixture As MainWindowFixture)
        W = Fixture.Window
    End Sub

    <Fact>
    Public Sub PrintWritesTheResultPagesOfACalculatedPositionToAFile()
        ' Mono prints to a file as PostScript.
        Dim fn As String = Path.Combine(Path.GetTempPath(), "bra-print-" & Guid.NewGuid().ToString("N") & ".ps")
        Dim Count As Integer
        UiThread.Run(Sub()
                         Dim wInput As frmInput = W.GetValue("wInput")
                         CType(wInput.Controls.Find("Btn_Cal", True)(0), Button).PerformClick()
                         Application.DoEvents()
                         Dim PrintItem As ToolStripMenuItem = W.GetValue("PrintToolStripMenuItem")
                         Assert.True(PrintItem.Enabled, "File>Print is enabled after a successful calculation")

                         ' Print options: OK; print dialog: "Print to file" and OK; then the file name.
                         Using answer As New DialogAnswerer(DialogAnswerer.Press("OkBtn"), DialogAnswerer.CheckAndPress("Print to file", "OK"), DialogAnswerer.FileName(fn))
                             W.Click("PrintToolStripMenuItem")
                             Assert.True(answer.AllAnswered)
                         End Using
                         Count = CType(W.GetValue("_PageResult"), PageResult).Count
                         Assert.Equal(Count, CType(W.GetValue("PrintDocument1"), Drawing.Printing.PrintDocument).PrinterSettings.MaximumPage)
                     End Sub)
        Dim Text As String = File.ReadAllText(fn)
        Assert.StartsWith("%!PS", Text)
        Assert.True(Count > 1, "the result runs over several pages")
        Assert.Contains("%%Pages: " & Count, Text)
    End Sub
End Class
