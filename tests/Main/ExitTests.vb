Imports System.IO
Imports System.Reflection
Imports System.Windows.Forms
Imports Xunit

''' <summary>
''' File>Exit ends the main window, so it runs in a process of its own. The next start is a new
''' main window there that reads the settings as its Load does; the first window's child forms
''' still follow the shared language, so it takes no further steps.
''' </summary>
<Trait("Process", "Exit")>
Public Class ExitTests
    <Fact>
    Public Sub ExitWithUnsavedDataAsksToSaveWritesTheSettingsAndTheNextStartReadsThemBack()
        Dim Ini As String = Path.Combine(Application.StartupPath, "Setting", "Default.ini")
        Try
            UiThread.Run(Sub()
                             Dim First As New MainWindow()
                             CType(First.GetValue("_Printer"), SellaVia.Print_PHYSICAL).Margins.Left = 33
                             First.Data.Changed = True
                             Using answer As New DialogAnswerer(DialogAnswerer.Press("No"))
                                 First.Click("ExitToolStripMenuItem")
                                 Assert.True(answer.AllAnswered)
                             End Using
                             Assert.True(First.Form.IsDisposed)
                             Assert.Contains("Left=33", File.ReadAllText(Ini))

                             Dim Second As New BRA.frmMain()
                             Dim Flags As BindingFlags = BindingFlags.Instance Or BindingFlags.NonPublic
                             GetType(BRA.frmMain).GetMethod("Load_Setting", Flags).Invoke(Second, Nothing)
                             Assert.Equal(33, CType(GetType(BRA.frmMain).GetField("_Printer", Flags).GetValue(Second), SellaVia.Print_PHYSICAL).Margins.Left)
                         End Sub)
        Finally
            File.Delete(Ini)
        End Try
    End Sub
End Class
