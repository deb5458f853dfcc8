Imports System.IO
Imports BRA
Imports Xunit

''' <summary>
''' File menu of the main window: new, save, save as, open and the recent-file list, through the
''' menu handlers of frmMain.
''' </summary>
<Collection("MainWindow"), Trait("Process", "MainWindow")>
Public Class FileMenuTests
    ''' <summary>
    ''' The single main window of the MainWindow collection, shared by every test in it, so each
    ''' test sets the project fields, file name and Changed flag it relies on instead of expecting a
    ''' fresh project.
    ''' </summary>
    Private ReadOnly W As MainWindow

    ''' <summary>
    ''' xUnit passes the collection fixture in, so the window's state carries over from one test to
    ''' the next.
    ''' </summary>
    Public Sub New(ByVal Fixture As MainWindowFixture)
        W = Fixture.Window
    End Sub

    ''' <summary>
    ''' The GUID in "N" form has no dashes, so each call names its own file in the temp folder and
    ''' saves from different tests never overwrite one another.
    ''' </summary>
    Private Shared Function TempFile() As String
        Return Path.Combine(Path.GetTempPath(), "bra-" & Guid.NewGuid().ToString("N") & ".BRA")
    End Function

    <Fact>
    Public Sub NewStartsAnEmptyProjectWithTheUserAddress()
        ' Every step touching the window runs through UiThread.Run, the same runner the fixture
        ' used to create it.
        UiThread.Run(Sub()
                         SellaVia.Setting.SetValue("Options", "User_1", "Ing. Büro Muster")
                         W.Data.Project.BP(0) = "Haus A"
                         W.Data.FileName = TempFile()
                         ' With Changed False, New does not ask to save first; with True it would
                         ' open the save question, and no DialogAnswerer is waiting for it here.
                         W.Data.Changed = False

                         W.Click("NewToolStripMenuItem")

                         ' New clears the project fields and the file name but refills the first
                         ' address line from the Options/User_1 setting set above.
                         Assert.Equal("", W.Data.Project.BP(0))
                         Assert.Equal("", W.Data.FileName)
                         Assert.Equal("Ing. Büro Muster", W.Data.Project.Adr(0))
                         ' With no file name the caption ends after the version, without the comma
                         ' and file name that a saved project shows.
                         Assert.Equal(" BRA Version 1.0", W.Form.Text)
                         Assert.False(W.Data.Changed)
                     End Sub)
    End Sub

    <Fact>
    Public Sub SaveWritesTheProjectToItsFile()
        ' The name is made outside the UI run so the file can be read after it returns.
        Dim fn As String = TempFile()
        UiThread.Run(Sub()
                         W.Data.FileName = fn
                         W.Data.Project.BP(0) = "Haus B"
                         ' FileName is already set, so Save writes straight to it and no file
                         ' dialog opens.
                         W.Click("SaveToolStripMenuItem")
                     End Sub)
        Assert.Contains("Haus B", File.ReadAllText(fn))
    End Sub

    <Fact>
    Public Sub SaveAsThenRecentFileLoadsTheProjectBack()
        Dim fn As String = TempFile()
        UiThread.Run(Sub()
                         W.Data.FileName = ""
                         W.Data.Project.BP(0) = "Haus C"
                         ' The empty FileName makes Save As ask for a name; the answerer types fn
                         ' into that dialog, and AllAnswered shows the dialog really opened.
                         Using answer As New DialogAnswerer(DialogAnswerer.FileName(fn))
                             W.Click("SaveAsToolStripMenuItem")
                             Assert.True(answer.AllAnswered)
                         End Using
                         Assert.True(File.Exists(fn))
                         Assert.Equal(" BRA Version 1.0, " & Path.GetFileName(fn), W.Form.Text)

                         ' Cleared so the following New starts without the save question.
                         W.Data.Changed = False
                         W.Click("NewToolStripMenuItem")
                         Assert.Equal("", W.Data.Project.BP(0))

                         Dim recent As SellaVia.RecentFile_List = W.GetValue("RecentFileList")
                         ' Entry 1 of the recent list is expected to be the file just saved;
                         ' clicking it must load the project and file name back.
                         recent.MnuItem(1).PerformClick()
                         Assert.Equal("Haus C", W.Data.Project.BP(0))
                         Assert.Equal(fn, W.Data.FileName)
                     End Sub)
    End Sub

    <Fact>
    Public Sub OpenLoadsTheChosenFile()
        Dim fn As String = TempFile()
        UiThread.Run(Sub()
                         ' Saved under a known file first, then replaced by an empty project, so
                         ' Open has something different to load.
                         W.Data.FileName = fn
                         W.Data.Project.PrNr = "4711"
                         W.Click("SaveToolStripMenuItem")
                         W.Data.Changed = False
                         W.Click("NewToolStripMenuItem")

                         Using answer As New DialogAnswerer(DialogAnswerer.FileName(fn))
                             W.Click("OpenToolStripMenuItem")
                             Assert.True(answer.AllAnswered)
                         End Using
                         Assert.Equal("4711", W.Data.Project.PrNr)
                         Assert.Equal(" BRA Version 1.0, " & Path.GetFileName(fn), W.Form.Text)
                     End Sub)
    End Sub

    <Fact>
    Public Sub PageSetupStoresTheMarginsInThePrinterAndThePageFrame()
        UiThread.Run(Sub()
                         Dim Printer As SellaVia.Print_PHYSICAL = W.GetValue("_Printer")
                         Dim PageFrame As SellaVia.PageFrame = W.GetValue("_PageFrame")
                         ' The distance between the page frame's client area and the printer
                         ' margin is kept, so the frame should move with the new margin by the
                         ' same amount.
                         Dim Offset As Single = PageFrame.ClientBound.Left - Printer.Margins.Left
                         ' Mono's page setup dialog shows the margins in millimetres.
                         Using answer As New DialogAnswerer(DialogAnswerer.On(Of Form)(
                             Sub(f)
                                 ' The left margin field is set to 40 before OK is clicked.
                                 f.Controls.Find("textbox_left", True)(0).Text = "40"
                                 DialogAnswerer.Click(f, "button_ok")
                             End Sub))
                             W.Click("PageSettingToolStripMenuItem")
                             Assert.True(answer.AllAnswered)
                         End Using
                         ' 40 mm are 157/100 inch, read back with the factor 3.9.
                         Assert.Equal(40, Printer.Margins.Left)
                         ' Unchanged offset: the page frame took the new margin too, not just the
                         ' printer.
                         Assert.Equal(Offset, PageFrame.ClientBound.Left - Printer.Margins.Left)
                     End Sub)
    End Sub

    <Fact>
    Public Sub UnsavedChangesAreAskedForAndCancelKeepsTheProject()
        UiThread.Run(Sub()
                         W.Data.Project.BP(0) = "Haus D"
                         W.Data.Changed = True
                         ' Cancel on the save question must stop New, leaving the project and its
                         ' Changed flag as they were.
                         Using answer As New DialogAnswerer(DialogAnswerer.Press("Cancel"))
                             W.Click("NewToolStripMenuItem")
                             Assert.True(answer.AllAnswered)
                         End Using
                         Assert.Equal("Haus D", W.Data.Project.BP(0))
                         Assert.True(W.Data.Changed)
                         ' Cleared afterwards so later tests on the shared window do not meet the
                         ' save question.
                         W.Data.Changed = False
                     End Sub)
    End Sub
End Class
