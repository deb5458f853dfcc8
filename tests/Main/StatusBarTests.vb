Imports System.Windows.Forms
Imports BRA
Imports Xunit

''' <summary>
''' The status bar's quick settings (tolerance, approval edition, A4): their menus change BRAData
''' and the labels follow. The menus open on a right click only in the PLUS version, a licence of
''' its own that stays locked here.
''' </summary>
<Collection("MainWindow"), Trait("Process", "MainWindow")>
Public Class StatusBarTests
    ''' <summary>
    ''' The window comes from the fixture, so the settings changed here persist into other tests on
    ''' that window.
    ''' </summary>
    Private ReadOnly W As MainWindow

    Public Sub New(ByVal Fixture As MainWindowFixture)
        W = Fixture.Window
    End Sub

    ''' <summary>
    ''' Reads the text of a status-bar item that GetValue fetches by field name.
    ''' </summary>
    Private Function Label(ByVal Name As String) As String
        Return CType(W.GetValue(Name), ToolStripItem).Text
    End Function

    <Fact>
    Public Sub QuickSettingsChangeBRADataAndTheLabels()
        UiThread.Run(Sub()
                         ' The 10 mm quick setting sets the tolerance and the label directly, with
                         ' no dialog.
                         W.Click("ToolStripMenuItem10mm")
                         Assert.Equal(10.0, BRAData.Obj.BuiltInTolerance)
                         Assert.Equal(Convert.ToChar(177) & " 10 mm", Label("ToolStripStatusLabelTolerance"))

                         ' Each edition loads its article numbers; an error would show a message box.
                         Using answer As New DialogAnswerer(DialogAnswerer.Press("OK"), DialogAnswerer.Press("OK"))
                             ' Two OK answers are kept ready in case an edition switch opens a
                             ' message box.
                             W.Click("BRA2002ToolStripMenuItem")
                             Assert.Equal(eTypeDesignExamination.BRA_2002, BRAData.Obj.TypeDesignExamination)
                             Assert.Equal("BRA 2002", Label("ToolStripStatusTypeDesignExamination"))
                             W.Click("BRA2005ToolStripMenuItem")
                             ' The BRA2005 item is labelled "BRA L4" in the status bar.
                             Assert.Equal("BRA L4", Label("ToolStripStatusTypeDesignExamination"))
                             ' Both OK answers are still queued, so neither edition switch opened
                             ' a modal box.
                             Assert.Equal(2, answer.Remaining)
                         End Using

                         ' A4 starts from whatever BRAData holds; the menu check is set to match,
                         ' so the click toggles from a known state.
                         Dim A4 As Boolean = BRAData.Obj.HighGradeReinforcement
                         CType(W.GetValue("A4ToolStripMenuItem"), ToolStripMenuItem).Checked = A4
                         W.Click("A4ToolStripMenuItem")
                         Assert.Equal(Not A4, BRAData.Obj.HighGradeReinforcement)
                         ' The label is empty when A4 is turned off and reads "A4" when it is
                         ' turned on.
                         Assert.Equal(If(A4, "", "A4"), Label("ToolStripStatusLabelHighGradeReinf"))
                         ' The second click restores the original setting for later tests on the
                         ' shared window.
                         W.Click("A4ToolStripMenuItem")
                     End Sub)
    End Sub

    <Fact>
    Public Sub PlusStaysLockedWithTheShippedSettings()
        UiThread.Run(Sub()
                         ' With the settings used here, Plus is not unlocked, and both Plus
                         ' entries are hidden.
                         Assert.False(BRAPlus.Obj.IsUnlock)
                         Assert.False(CType(W.GetValue("PLUSToolStripMenuItem"), ToolStripItem).Available)
                         Assert.False(CType(W.GetValue("PlusVersionBtn"), ToolStripItem).Available)
                     End Sub)
    End Sub

    <Fact>
    Public Sub RightClickOpensNoMenuWithoutPlus()
        UiThread.Run(Sub()
                         Assert.False(BRAPlus.Obj.Active)
                         Dim Tolerance As ToolStripItem = W.GetValue("ToolStripStatusLabelTolerance")
                         ' OnMouseDown is protected on ToolStripItem, so reflection raises a
                         ' right-button mouse-down as a real click would.
                         Dim OnMouseDown = GetType(ToolStripItem).GetMethod("OnMouseDown", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic)
                         OnMouseDown.Invoke(Tolerance, {New MouseEventArgs(MouseButtons.Right, 1, 5, 5, 0)})
                         ' DoEvents lets anything the handler queued run before Visible is
                         ' checked.
                         Application.DoEvents()
                         Assert.False(CType(W.GetValue("ContextMenuStripTolerance"), ContextMenuStrip).Visible)
                     End Sub)
    End Sub
End Class
