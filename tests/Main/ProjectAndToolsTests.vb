Imports System.Windows.Forms
Imports BRA
Imports Xunit

''' <summary>
''' Project>Parts list and Tools>Options of the main window, through its menu handlers.
''' </summary>
<Collection("MainWindow"), Trait("Process", "MainWindow")>
Public Class ProjectAndToolsTests
    ''' <summary>
    ''' The window comes from the fixture's Window, so these tests drive that shared instance, and
    ''' whatever state one test leaves (data, options, menu states) is what the next one finds.
    ''' </summary>
    Private ReadOnly W As MainWindow

    Public Sub New(ByVal Fixture As MainWindowFixture)
        W = Fixture.Window
    End Sub

    ''' <summary>
    ''' Two calculated positions of one type, stored with counts 2 and 3: the list has a row for
    ''' each and one total row for the type.
    ''' </summary>
    <Fact>
    Public Sub PartsListTotalsThePositionsOfAType()
        ' Both views are filled inside the UI-thread lambda and read only after Run returns, so
        ' the assertions below run on the test thread once the parts-list dialog is closed.
        Dim Positions, Totals As DataView
        UiThread.Run(Sub()
                         ' With Changed False, New finds no unsaved changes, so the only modal
                         ' dialog this test answers is the parts list.
                         W.Data.Changed = False
                         W.Click("NewToolStripMenuItem")
                         Dim wInput As frmInput = W.GetValue("wInput")
                         ' Btn_Cal is pressed before any position is inserted, so both positions
                         ' below are entered in that mode.
                         DialogAnswerer.Click(wInput, "Btn_Cal")
                         ' Each tuple is (position text, count): position 1 with count 2 and
                         ' position 2 with count 3, each entered in the input form and added with
                         ' btnPosInsert.
                         For Each p In {("1", "2"), ("2", "3")}
                             wInput.Controls.Find("TextPosition", True)(0).Text = p.Item1
                             wInput.Controls.Find("Anz_NumEdit", True)(0).Text = p.Item2
                             DialogAnswerer.Click(wInput, "btnPosInsert")
                         Next

                         ' The answer is set up before the menu click because frmPartsList opens
                         ' modally; the timer ticks in its loop, the step takes both grids' data
                         ' sources and closes the form so the click can return.
                         Using answer As New DialogAnswerer(DialogAnswerer.On(Of frmPartsList)(
                             Sub(f)
                                 Positions = CType(f.Controls.Find("DataGrid_Pos", True)(0), DataGrid).DataSource
                                 Totals = CType(f.Controls.Find("DataGrid_BRASum", True)(0), DataGrid).DataSource
                                 f.Close()
                             End Sub))
                             W.Click("PartListToolStripMenuItem")
                             ' False here would mean no open modal frmPartsList was met while the
                             ' click ran.
                             Assert.True(answer.AllAnswered)
                         End Using
                         ' After the list closes, the page still shows the tape result and holds
                         ' no parts list, so viewing the list leaves the result page as it was.
                         Dim PageResult As PageResult = W.GetValue("_PageResult")
                         Assert.Equal(PageResult.ePageTape.Result, PageResult.PageType)
                         Assert.Null(PageResult.PartsList)
                     End Sub)
        ' One row per inserted position, but a single total row, since both positions share one
        ' type.
        Assert.Equal(2, Positions.Count)
        Assert.Equal(1, Totals.Count)
        Assert.Equal(Positions(0)("BRATyp"), Totals(0)("BRATyp"))
        ' Worked example: sums of 2 and 3 must give a total Count of 5.
        Assert.Equal(CInt(Positions(0)("Sum")) + CInt(Positions(1)("Sum")), CInt(Totals(0)("Count")))
        ' Checks row order and ratio: with sums 2 and 3, 3·2 = 2·3 = 6, while swapped rows would
        ' give 9 and 4.
        Assert.Equal(3 * CInt(Positions(0)("Sum")), 2 * CInt(Positions(1)("Sum")))
    End Sub

    <Fact>
    Public Sub OptionsOkSetsTheToleranceAndTheDefaultFonts()
        UiThread.Run(Sub()
                         ' Options is the live object of the window's page result; setting Courier
                         ' New 12 first lets the test see that the standard-output button replaced
                         ' it.
                         Dim Options As PageResultOptions = CType(W.GetValue("_PageResult"), PageResult).Options
                         Options.TextFont = New Drawing.Font("Courier New", 12)
                         ' Answers in order: first the frmOptions steps, then a dialog with a Yes
                         ' button that opens after them.
                         Using answer As New DialogAnswerer(
                             DialogAnswerer.On(Of frmOptions)(
                                 Sub(f)
                                     f.Controls.Find("ncbTole", True)(0).Text = "20"
                                     ' Switches to the TP_Output page before pressing
                                     ' btnOutputStandard.
                                     CType(f.Controls.Find("TP_Options", True)(0), TabControl).SelectedTab = f.Controls.Find("TP_Output", True)(0)
                                     DialogAnswerer.Click(f, "btnOutputStandard")
                                     DialogAnswerer.Click(f, "Btn_OK")
                                 End Sub),
                             DialogAnswerer.Press("Yes"))
                             W.Click("OptionsToolStripMenuItem")
                             Assert.True(answer.AllAnswered)
                         End Using
                         ' The text "20" typed into ncbTole reaches BRAData as 20.0 only after OK.
                         Assert.Equal(20.0, BRAData.Obj.BuiltInTolerance)
                         Assert.Equal(Convert.ToChar(177) & " 20 mm", CType(W.GetValue("ToolStripStatusLabelTolerance"), ToolStripItem).Text)
                         ' Font equality compares family, size and style, so any Arial 10 matches.
                         Assert.Equal(New Drawing.Font("Arial", 10), Options.TextFont)
                         ' OK discards the results, so printing waits for the next calculation.
                         Assert.False(CType(W.GetValue("PrintToolStripMenuItem"), ToolStripItem).Enabled)
                     End Sub)
    End Sub

    <Fact>
    Public Sub OptionsCancelKeepsTheFonts()
        UiThread.Run(Sub()
                         Dim Options As PageResultOptions = CType(W.GetValue("_PageResult"), PageResult).Options
                         ' Keeping the Font object lets Assert.Same check identity, not just equal
                         ' values.
                         Dim Courier As New Drawing.Font("Courier New", 12)
                         Options.TextFont = Courier
                         Using answer As New DialogAnswerer(
                             DialogAnswerer.On(Of frmOptions)(
                                 Sub(f)
                                     CType(f.Controls.Find("TP_Options", True)(0), TabControl).SelectedTab = f.Controls.Find("TP_Output", True)(0)
                                     DialogAnswerer.Click(f, "btnOutputStandard")
                                     ' Cancel comes after the standard button, so a font change
                                     ' made on the form must not reach Options.
                                     DialogAnswerer.Click(f, "Btn_Cancel")
                                 End Sub),
                             DialogAnswerer.Press("Yes"))
                             W.Click("OptionsToolStripMenuItem")
                             ' Both answers must be used, so a dialog with Yes opens on this path
                             ' too, even though the form is cancelled.
                             Assert.True(answer.AllAnswered)
                         End Using
                         Assert.Same(Courier, Options.TextFont)
                     End Sub)
    End Sub
End Class
