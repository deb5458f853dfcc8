Imports System.IO
Imports System.Reflection
Imports System.Windows.Forms
Imports BRA
Imports Xunit

''' <summary>
''' The ? menu of the main window: help contents, about, the version log and the contact list.
''' </summary>
<Collection("MainWindow"), Trait("Process", "MainWindow")>
Public Class HelpMenuTests
    ''' <summary>
    ''' The main window shared by the MainWindow collection, as in the other menu tests.
    ''' </summary>
    Private ReadOnly W As MainWindow

    Public Sub New(ByVal Fixture As MainWindowFixture)
        W = Fixture.Window
    End Sub

    ''' <summary>
    ''' Clicks the menu item and does the steps on the dialog it opens.
    ''' </summary>
    Private Sub ClickAndRead(Of T As Form)(ByVal ItemName As String, ByVal Steps As Action(Of T))
        ' Steps run inside the answerer's handler and the dialog is closed there, so the modal
        ' call behind the click returns; AllAnswered then shows the dialog of type T really
        ' opened.
        UiThread.Run(Sub()
                         Using answer As New DialogAnswerer(DialogAnswerer.On(Of T)(Sub(f)
                                                                                        Steps(f)
                                                                                        f.Close()
                                                                                    End Sub))
                             W.Click(ItemName)
                             Assert.True(answer.AllAnswered)
                         End Using
                     End Sub)
    End Sub

    <Fact>
    Public Sub ContentsOpensTheHelpFileOfTheChosenLanguage()
        ' Mono hands the help file to the viewer that MONO_HELP_VIEWER names: here one that notes it.
        Dim Folder As String = Path.Combine(Path.GetTempPath(), "bra-help-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(Folder)
        Dim Viewer As String = Path.Combine(Folder, "viewer.sh")
        ' The script writes its first argument, the help file path, followed by a newline into
        ' "opened" in the same folder; chmod makes it executable.
        File.WriteAllText(Viewer, "#!/bin/sh" & vbLf & "echo ""$1"" > """ & Folder & "/opened""" & vbLf)
        Process.Start("chmod", "+x """ & Viewer & """").WaitForExit()
        Environment.SetEnvironmentVariable("MONO_HELP_VIEWER", Viewer)
        UiThread.Run(Sub() W.Click("ContentsToolStripMenuItem"))
        Dim Opened As String = Path.Combine(Folder, "opened")
        ' Up to 50 waits of 100 ms, 5 s in all; the newline comes last from echo, so its presence
        ' means the path is fully written. If the file never appears, the read below throws and
        ' the test fails.
        For i = 1 To 50
            If File.Exists(Opened) AndAlso File.ReadAllText(Opened).Contains(vbLf) Then Exit For
            Threading.Thread.Sleep(100)
        Next
        Dim HelpFile As String = File.ReadAllText(Opened).Trim()
        ' German help because MainWindow sets the language to German.
        Assert.EndsWith("HLPBRA_GER.htm", HelpFile)
        Assert.Contains("<html", File.ReadAllText(HelpFile), StringComparison.OrdinalIgnoreCase)
    End Sub

    <Fact>
    Public Sub AboutShowsTheProductAndItsVersion()
        Dim Product As String = Nothing
        ' Product is captured by the lambda and read once the dialog has closed.
        ClickAndRead(Of frmAbout)("AboutToolStripMenuItem", Sub(f) Product = f.Controls.Find("lblProduct", True)(0).Text)
        Assert.Equal("BRA Version 1.0", Product)
    End Sub

    <Fact>
    Public Sub BRALogShowsTheShippedLog()
        Dim Text As String = Nothing
        ' The log text is taken from the first control of frmLog and must equal the shipped German
        ' log file.
        ClickAndRead(Of SellaVia.frmLog)("BRALogToolStripMenuItem", Sub(f) Text = f.Controls(0).Text)
        Assert.Equal(File.ReadAllText(Path.Combine(Application.StartupPath, "Log", "Log-BRA.GER")), Text)
        Assert.Contains("Version 1.0", Text)
    End Sub

    <Fact>
    Public Sub ContactListsTheOffices()
        Dim Text As String = Nothing
        ' Mono's message box keeps its text in this field.
        ClickAndRead(Of Form)("ContactToolStripMenuItem", Sub(f) Text = CStr(f.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f)))
        ' Each office must appear in the message as its country ID, a colon, two spaces and its
        ' address.
        For Each Office In SellaVia.Contact.DalnonoContact.CountryContacts.Countries
            Assert.Contains(Office.CountryID & ":  " & Office.Address, Text)
        Next
    End Sub
End Class
