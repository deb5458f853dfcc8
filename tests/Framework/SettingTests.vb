Imports System.IO
Imports System.Windows.Forms
Imports SellaVia
Imports Xunit

''' <summary>
''' The settings store and the recent-file list that keeps its entries in it. Both use the one
''' shared store, so they run in one class, one after the other.
''' </summary>
Public Class SettingTests
    Private ReadOnly _Folder As String = Path.Combine(Path.GetTempPath(), "BRA.Tests." & Guid.NewGuid.ToString("N"))

    <Fact>
    Public Sub ValueIsKeptAcrossSaveAndLoad()
        Setting.Load(_Folder, "User")
        Setting.SetValue("PageResult\Font", "TextFont", "Arial; 10; 0; 3")
        Setting.SetValue("Margins", "Left", "25")
        Setting.Save()
        Setting.SetValue("Margins", "Left", "99")
        Setting.Load(_Folder, "User")
        Assert.Equal("Arial; 10; 0; 3", Setting.GetValue("PageResult\Font", "TextFont", ""))
        Assert.Equal(25, Setting.GetValue(Of Integer)("Margins", "Left", 0))
        Assert.Equal(20, Setting.GetValue("Margins", "Bottom", 20))
        ' every user has a file of his own
        Setting.Load(_Folder, "Other")
        Assert.Equal("", Setting.GetValue("Margins", "Left", ""))
    End Sub

    Private Shared Function Texts(list As RecentFile_List) As String()
        Return Enumerable.Range(1, 4).Select(Function(i) If(list(CByte(i)).Available, list(CByte(i)).Text, "")).ToArray
    End Function

    <Fact>
    Public Sub RecentFilesAreOrderedCappedAndKeptInTheSettings()
        Setting.Load(_Folder, "User")
        Dim menu As New ToolStripMenuItem("File")
        Dim open As New ToolStripMenuItem("Open")
        menu.DropDownItems.Add(open)
        Dim list As New RecentFile_List(menu, open, 3)
        For Each file In {"C:\a.BRA", "C:\b.BRA", "C:\c.BRA", "C:\d.BRA"}
            list.Add(file)
        Next
        Assert.Equal({"&1 C:\d.BRA", "&2 C:\c.BRA", "&3 C:\b.BRA", ""}, Texts(list))
        ' a file already in the list moves to the top, whatever its case
        list.Add("C:\B.bra")
        Assert.Equal({"&1 C:\B.bra", "&2 C:\d.BRA", "&3 C:\c.BRA", ""}, Texts(list))

        list.Save()
        Setting.Save()
        Setting.Load(_Folder, "User")
        Dim menu2 As New ToolStripMenuItem("File")
        Dim open2 As New ToolStripMenuItem("Open")
        menu2.DropDownItems.Add(open2)
        Dim list2 As New RecentFile_List(menu2, open2, 3)
        Assert.Equal(Texts(list), Texts(list2))
        Dim clicked As String = Nothing
        AddHandler list2.Click, Sub(f) clicked = f
        list2(2).PerformClick()
        Assert.Equal("C:\d.BRA", clicked)
    End Sub
End Class
