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
                         Dim Settings As Drawing.Printing.PrinterSettings = CType(W.GetValue("PrintDocument1"), Drawing.Printing.PrintDocument).PrinterSettings
                         Assert.Equal(Count, Settings.MaximumPage)
                         ' While this is set, Mono asks for a file name on every run, the page counts of
                         ' the later tests too.
                         Settings.PrintToFile = False
                     End Sub)
        Dim Text As String = File.ReadAllText(fn)
        Assert.StartsWith("%!PS", Text)
        Assert.True(Count > 1, "the result runs over several pages")
        Assert.Contains("%%Pages: " & Count, Text)
    End Sub

    ''' <summary>
    ''' Project>Parts list, Print, twice: the list counts its pages in its preview and then prints
    ''' once. The last row of the list holds the count, then at its tab marks the type (20 mm) and
    ''' the article number (75 mm): it ends at least the two texts behind the first mark.
    ''' </summary>
    <Fact>
    Public Sub PartsListPrintsOnceWithItsColumns()
        Dim Prints As Integer, RowEnd, Columns As Single
        UiThread.Run(Sub()
                         Dim Doc As Drawing.Printing.PrintDocument = W.GetValue("PrintDocument1")
                         Dim PageFrame As SellaVia.PageFrame = W.GetValue("_PageFrame")
                         Dim CountPrints As Drawing.Printing.PrintEventHandler = Sub(s, e) If Not Doc.PrintController.IsPreview Then Prints += 1
                         Dim ReadRowEnd As Drawing.Printing.PrintPageEventHandler =
                             Sub(s, e)
                                 Dim Rows As DataRowCollection = CType(W.GetValue("_PageResult"), PageResult).PartsList.Ds.Tables("Sum_BRA").Rows
                                 Dim Width = Function(Text As Object) e.Graphics.MeasureString(CStr(Text), PageFrame.Font, New Drawing.PointF(0, 0), Drawing.StringFormat.GenericTypographic).Width
                                 RowEnd = PageFrame.Current.X - PageFrame.ClientBound.Left
                                 Columns = 20 + Width(Rows(Rows.Count - 1)("BRATyp")) + Width(Rows(Rows.Count - 1)("ArtNum"))
                             End Sub
                         AddHandler Doc.BeginPrint, CountPrints
                         AddHandler Doc.PrintPage, ReadRowEnd
                         Try
                             W.Data.Changed = False
                             W.Click("NewToolStripMenuItem")
                             Dim wInput As frmInput = W.GetValue("wInput")
                             DialogAnswerer.Click(wInput, "Btn_Cal")
                             DialogAnswerer.Click(wInput, "btnPosInsert")
                             For i = 1 To 2
                                 Dim fn As String = Path.Combine(Path.GetTempPath(), "bra-parts-" & Guid.NewGuid().ToString("N") & ".ps")
                                 Using answer As New DialogAnswerer(
                                     DialogAnswerer.On(Of frmPartsList)(
                                         Sub(f)
                                             Dim Bar As ToolBar = f.Controls.Find("ToolBar1", True)(0)
                                             GetType(ToolBar).GetMethod("OnButtonClick", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(Bar, {New ToolBarButtonClickEventArgs(Bar.Buttons(1))})
                                         End Sub),
                                     DialogAnswerer.CheckAndPress("Print to file", "OK"), DialogAnswerer.FileName(fn))
                                     W.Click("PartListToolStripMenuItem")
                                     Assert.True(answer.AllAnswered)
                                 End Using
                                 Assert.StartsWith("%!PS", File.ReadAllText(fn))
                                 Doc.PrinterSettings.PrintToFile = False
                             Next
                         Finally
                             RemoveHandler Doc.BeginPrint, CountPrints
                             RemoveHandler Doc.PrintPage, ReadRowEnd
                             W.Data.Changed = False
                         End Try
                     End Sub)
        Assert.Equal(2, Prints)
        Assert.True(RowEnd >= Columns, String.Format("the last row ends at {0}, its columns need {1}", RowEnd, Columns))
    End Sub
End Class
