Imports System.IO
Imports System.Windows.Forms
Imports SellaVia.Data
Imports Xunit

''' <summary>
''' The project model as frmMain joins it: SolutionData (StructureData) with BRA.Data_Element
''' positions, the project explorer, frmProject, the parts list and crash recovery.
''' </summary>
<Collection("SolutionData")>
Public Class ProjectDataTests
    Implements IDisposable

    ''' <summary>
    ''' GetInstance gives the one shared SolutionData, so each test in the "SolutionData" collection
    ''' sees the same object; the constructor and Dispose reset it around every test.
    ''' </summary>
    Private ReadOnly _Data As SolutionData = SolutionData.GetInstance()
    ''' <summary>
    ''' Paths handed out by TempFile, plus restoration files, all deleted in Dispose.
    ''' </summary>
    Private ReadOnly _Files As New List(Of String)
    ''' <summary>
    ''' Forms a test creates, disposed in Dispose once the data no longer has an active form.
    ''' </summary>
    Private ReadOnly _Forms As New List(Of Form)

    Public Sub New()
        ' Leftover restoration files are removed so the restoration test finds exactly one file
        ' after its first save.
        For Each f In _Data.RestorationFiles
            File.Delete(f)
        Next
        _Data.ActivateForm(Nothing)
        _Data.Clear()
        ' An empty FileName and a cleared Changed flag give each test an unsaved, unchanged
        ' project; FillProject then sets Changed, as checked before the first Save.
        _Data.FileName = ""
        _Data.Changed = False
    End Sub

    ''' <summary>
    ''' The data is detached from its form and cleared before the forms are disposed; files are
    ''' deleted last.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        _Data.ActivateForm(Nothing)
        _Data.Clear()
        For Each f In _Forms
            f.Dispose()
        Next
        For Each f In _Files
            ' TempFile only makes a name, and a test may fail before anything is written, so only
            ' existing files are deleted.
            If File.Exists(f) Then File.Delete(f)
        Next
    End Sub

    Private Function TempFile(ByVal Extension As String) As String
        ' The "N" format gives 32 hex digits without dashes, so every name is unique under the
        ' temp folder.
        Dim fn As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N") & Extension)
        _Files.Add(fn)
        Return fn
    End Function

    ''' <summary>
    ''' A position as frmInput stores it: geometry case 1 with spans, DIN wind and a BRA result.
    ''' </summary>
    Private Shared Function NewPosition(ByVal Name As String, ByVal Marking As String, ByVal Anzahl As Integer, ByVal Spans As Integer) As Data_Element
        ' Spans fills lSpan with 100 + i: for Spans 3 that is 101, 102 and 103, the list the
        ' round-trip test expects.
        Dim el As New Data_Element
        el.Position = Name
        ' The "<&>" must survive XML escaping on Save and Load.
        el.PosBem = "Bem <&> " & Name
        el.Anzahl = Anzahl
        el.DeltaT = 20
        Dim geo As New GeoValueCase1
        geo.l = 250
        geo.h = 20
        geo.k = 16
        geo.b = 3
        For i As Integer = 1 To Spans
            geo.lSpan.Add(CDbl(100 + i))
        Next
        el.GeoValue = geo
        el.Wind = New Data_WindDIN
        el.Wind.wd = 1.25
        el.BRA.Marking = Marking
        ' A position without a marking also gets no article number; the parts list leaves such a
        ' position out.
        el.BRA.ArticleNumber = If(Marking = "", "", "Art " & Name)
        Return el
    End Function

    ''' <summary>
    ''' Project data, component "EG" with two positions, component "OG" with one.
    ''' </summary>
    Private Sub FillProject()
        With _Data.Project
            .BP(0) = "Wohnhaus"
            .BP(1) = "Hauptstraße 1"
            .BP(2) = "Musterstadt"
            .Adr(0) = "Ing.-Büro"
            .Adr(1) = "Statik"
            .PrNr = "2026-17"
        End With
        ' Components are appended in call order, so the round trip expects EG before OG.
        Dim eg As StructureComponent = _Data.RootComponent.AddComponent("EG")
        eg.Comment = "Erdgeschoss"
        eg.Add(NewPosition("Pos 1", "BRA 1 - K - 300", 2, 2))
        Dim p2 As Data_Element = NewPosition("Pos 2", "2 x BRA 2 - K - 350", 1, 3)
        ' The ampersand and quote in these comments must also survive the XML round trip.
        For Each c In {"Geländer & Brüstung", "Balkon 'Nord'"}
            p2.LineLoads.Add(New LineLoad With {.Comment = c, .Vq = 1.5})
        Next
        eg.Add(p2)
        Dim og As StructureComponent = _Data.RootComponent.AddComponent("OG")
        og.Add(NewPosition("Pos 3", "", 4, 1))
    End Sub

    Private Shared Function Explorer(ByVal Data As StructureData) As frmProjectExplorer
        Dim wProjectExplorer As New frmProjectExplorer
        ' The language is set before Display fills the tree.
        wProjectExplorer.Language = SellaVia.Language.Obj
        wProjectExplorer.Display(Data)
        Return wProjectExplorer
    End Function

    <Fact>
    Public Sub ProjectSavedAndLoadedBackIsTheSame()
        FillProject()
        _Data.FileName = TempFile(".BRA")
        Assert.True(_Data.Changed)
        _Data.Save()
        Assert.False(_Data.Changed)

        ' Clear empties the tree, so everything checked below must come from Load.
        _Data.Clear()
        Assert.Empty(_Data.RootComponent.List)
        _Data.Load()

        Assert.False(_Data.Changed)
        Assert.Equal({"Wohnhaus", "Hauptstraße 1", "Musterstadt"}, {_Data.Project.BP(0), _Data.Project.BP(1), _Data.Project.BP(2)})
        Assert.Equal("Statik", _Data.Project.Adr(1))
        Assert.Equal("2026-17", _Data.Project.PrNr)
        Dim comps = _Data.RootComponent.List.Cast(Of StructureComponent).ToList
        Assert.Equal({"EG", "OG"}, comps.Select(Function(c) c.Text))
        Assert.Equal("Erdgeschoss", comps(0).Comment)
        ' Load rebuilds the parent links: a component points to the root and a position to its
        ' component.
        Assert.Same(_Data.RootComponent, comps(0).Parent)
        Assert.Same(comps(0), comps(0).List(0).Parent)
        Dim p2 As Data_Element = CType(comps(0).List(1), Data_Element)
        Assert.Equal("Pos 2", p2.Position)
        Assert.Equal("Bem <&> Pos 2", p2.PosBem)
        Assert.Equal(1, p2.Anzahl)
        Assert.Equal(20.0F, p2.DeltaT)
        Assert.Equal(250.0, p2.GeoValue.l)
        Assert.Equal({101.0, 102.0, 103.0}, p2.GeoValue.lSpan.Cast(Of Double))
        Assert.Equal(16.0, CType(p2.GeoValue, GeoValueCase1).k)
        Assert.Equal(1.25, p2.Wind.wd)
        Assert.Equal({"Geländer & Brüstung", "Balkon 'Nord'"}, p2.LineLoads.Cast(Of LineLoad).Select(Function(l) l.Comment))
        Assert.Equal("2 x BRA 2 - K - 350", p2.BRA.Marking)
        Assert.Equal("Art Pos 2", p2.BRA.ArticleNumber)
        Assert.Equal(4, CType(comps(1).List(0), Data_Element).Anzahl)
    End Sub

    <Fact>
    Public Sub FileThatIsNoProjectIsRefused()
        FillProject()
        Dim textFile As String = TempFile(".BRA")
        File.WriteAllText(textFile, "Pos 1; BRA 1")
        Dim otherXml As String = TempFile(".BRA")
        File.WriteAllText(otherXml, "<?xml version=""1.0""?><Settings><Project/><Component/></Settings>")

        _Data.FileName = textFile
        ' Text that is not XML fails in the parser; ThrowsAny also accepts exception types derived
        ' from XmlException.
        Assert.ThrowsAny(Of System.Xml.XmlException)(Sub() _Data.Load())
        _Data.FileName = otherXml
        ' Well-formed XML of another shape must raise exactly InvalidDataException.
        Assert.Throws(Of InvalidDataException)(Sub() _Data.Load())
        ' nothing of the current project was touched
        Assert.Equal("Wohnhaus", _Data.Project.BP(0))
        Assert.Equal(2, _Data.RootComponent.List.Count)
    End Sub

    <Fact>
    Public Sub ExplorerShowsTheTreeAndSelectingAPositionChangesTheForm()
        FillProject()
        Dim typeChanges As New List(Of Type)
        ' Each SelectedElementTypeChanged records the type of the new selection, or Nothing if
        ' nothing is selected.
        Dim handler = Sub(s As Object, e As EventArgs) typeChanges.Add(If(_Data.SelectedElement Is Nothing, Nothing, _Data.SelectedElement.GetType))
        AddHandler _Data.SelectedElementTypeChanged, handler
        Try
            Dim wProjectExplorer As frmProjectExplorer = Explorer(_Data)
            _Forms.Add(wProjectExplorer)
            ' Single asserts that the explorer holds exactly one TreeView.
            Dim tree As TreeView = wProjectExplorer.Controls.OfType(Of TreeView).Single
            Dim folder As TreeNode = tree.Nodes(0)
            Assert.Equal(2, folder.Nodes.Count)
            ' The root folder has two children; the second holds the component nodes, each with
            ' its positions.
            Dim positions As TreeNode = folder.Nodes(1)
            Assert.Equal({"EG", "OG"}, positions.Nodes.Cast(Of TreeNode).Select(Function(n) n.Text))
            Assert.Equal({"Pos 1", "Pos 2"}, positions.Nodes(0).Nodes.Cast(Of TreeNode).Select(Function(n) n.Text))

            ' Node (1)(0) is Pos 3 under OG.
            tree.SelectedNode = positions.Nodes(1).Nodes(0)
            Assert.IsType(Of Data_Element)(_Data.SelectedElement)
            Assert.Equal("Pos 3", _Data.SelectedElement.Text)
            ' Selecting it raised exactly one type change.
            Assert.Equal({GetType(Data_Element)}, typeChanges)
            ' new positions go to the component of the selected one
            Assert.Equal("OG", _Data.CurrentComponent.Text)

            ' another position of the same kind: no form change
            tree.SelectedNode = positions.Nodes(0).Nodes(1)
            ' Pos 2 is also a Data_Element, so no second entry is recorded.
            Assert.Single(typeChanges)
            wProjectExplorer.SetSelectedNode_Project()
            Assert.Same(_Data.Project, _Data.SelectedElement)
            wProjectExplorer.SetSelectedNode_Position()
            Assert.Equal("Pos 2", _Data.SelectedElement.Text)
            ' Project then position again are two type changes, so the list grows from one entry
            ' to three.
            Assert.Equal({GetType(Data_Element), GetType(StructureProject), GetType(Data_Element)}, typeChanges)
        Finally
            RemoveHandler _Data.SelectedElementTypeChanged, handler
        End Try
    End Sub

    <Fact>
    Public Sub CaptionOfAComponentLeftForAPositionStaysWithTheComponent()
        FillProject()
        Dim wProject As New frmProject
        Dim wComponent As New frmComponent
        _Forms.AddRange({wProject, wComponent})
        wProject.Display(_Data)
        wComponent.Display(_Data)
        ' as frmMain._Data_SelectedElementTypeChanged, with wProject in place of wInput
        Dim handler = Sub(s As Object, e As EventArgs)
                          If TypeOf _Data.SelectedElement Is StructureComponent Then
                              _Data.ActivateForm(wComponent)
                          Else
                              _Data.ActivateForm(wProject)
                          End If
                      End Sub
        AddHandler _Data.SelectedElementTypeChanged, handler
        Try
            Dim wProjectExplorer As frmProjectExplorer = Explorer(_Data)
            _Forms.Add(wProjectExplorer)
            Dim tree As TreeView = wProjectExplorer.Controls.OfType(Of TreeView).Single
            ' Root, second folder, second component: the OG node.
            Dim og As TreeNode = tree.Nodes(0).Nodes(1).Nodes(1)
            tree.SelectedNode = og
            Dim caption As Control = wComponent.Controls.Find("txtCaption", True).Single
            Assert.Equal("OG", caption.Text)
            ' Focus has to succeed so that the caption really holds the focus when the selection
            ' moves to a position.
            Assert.True(caption.Focus())
            ' a position is selected while the caption has the focus, then the focus moves on
            tree.SelectedNode = og.Nodes(0)
            wProject.Controls.Find("Project_Num", True).Single.Focus()
            ' DoEvents processes the pending focus messages so that the caption's leave handling
            ' runs before the check.
            Application.DoEvents()
            ' The selection stays on Pos 3; leaving the caption does not pull it back to OG.
            Assert.Equal("Pos 3", _Data.SelectedElement.Text)
        Finally
            RemoveHandler _Data.SelectedElementTypeChanged, handler
        End Try
    End Sub

    <Fact>
    Public Sub ProjectDataEditedInFrmProjectIsSaved()
        FillProject()
        _Data.FileName = TempFile(".BRA")
        ' Saving first clears Changed, so the True checked later can only come from the edit in
        ' frmProject.
        _Data.Save()
        Dim wProject As New frmProject
        Dim wComponent As New frmComponent
        _Forms.AddRange({wProject, wComponent})
        wProject.Display(_Data)
        wComponent.Display(_Data)
        ' as frmMain._Data_SelectedElementTypeChanged
        Dim handler = Sub(s As Object, e As EventArgs)
                          If TypeOf _Data.SelectedElement Is StructureProject Then
                              _Data.ActivateForm(wProject)
                          Else
                              _Data.ActivateForm(wComponent)
                          End If
                      End Sub
        AddHandler _Data.SelectedElementTypeChanged, handler
        Try
            Dim wProjectExplorer As frmProjectExplorer = Explorer(_Data)
            _Forms.Add(wProjectExplorer)
            ' Selecting the project raises a type change, and the handler activates wProject,
            ' which makes it visible.
            wProjectExplorer.SetSelectedNode_Project()
            Assert.True(wProject.Visible)
            Dim prNr As TextBox = CType(wProject.Controls.Find("Project_Num", True).Single, TextBox)
            Assert.Equal("2026-17", prNr.Text)
            prNr.Text = "2026-18"
            CType(wProject.Controls.Find("Project_1", True).Single, TextBox).Text = "Ferienhaus"
            ' leaving the project writes the boxes back
            wProjectExplorer.SetSelectedNode_Position()
            Assert.False(wProject.Visible)
            Assert.Equal("2026-18", _Data.Project.PrNr)
            Assert.True(_Data.Changed)

            _Data.Save()
            ' Clear and Load prove that the edits reached the saved file, not just the object in
            ' memory.
            _Data.Clear()
            _Data.Load()
            Assert.Equal("2026-18", _Data.Project.PrNr)
            Assert.Equal("Ferienhaus", _Data.Project.BP(0))
        Finally
            RemoveHandler _Data.SelectedElementTypeChanged, handler
        End Try
    End Sub

    ''' <summary>
    ''' frmInput.btnPosInsert: a new name adds a copy of the input element to the current component,
    ''' a known name replaces that position in place.
    ''' </summary>
    <Fact>
    Public Sub InsertedPositionIsACopyAndReplacesOneOfTheSameName()
        FillProject()
        Dim eg As StructureComponent = CType(_Data.RootComponent.List(0), StructureComponent)
        ' Selecting EG makes it the current component, so AddElement and CurrentComponentContains
        ' work on EG.
        _Data.SelectedElement = eg
        Dim input As Data_Element = NewPosition("Pos 4", "BRA 3 - K - 400", 1, 1)
        Assert.Null(_Data.CurrentComponentContains("Pos 4"))
        _Data.AddElement(input)
        Dim stored As StructureElement = _Data.CurrentComponentContains("Pos 4")
        ' AddElement stores a copy: setting input.Anzahl to 7 below leaves the stored position at
        ' 1.
        Assert.NotSame(input, stored)
        Assert.Same(eg, stored.Parent)
        input.Anzahl = 7
        Assert.Equal(1, CType(stored, Data_Element).Anzahl)

        input.Position = "Pos 1"
        ' The replacement keeps the slot of Pos 1, so the order stays Pos 1, Pos 2, Pos 4.
        _Data.ReplaceElement(_Data.CurrentComponentContains("Pos 1"), input, True)
        Assert.Equal({"Pos 1", "Pos 2", "Pos 4"}, eg.List.Select(Function(p) p.Text))
        ' The new Pos 1 carries Anzahl 7, the input's value when it was replaced.
        Assert.Equal(7, CType(eg.List(0), Data_Element).Anzahl)
        ' a component is no position to overwrite
        Assert.Null(_Data.CurrentComponentContains("EG"))
    End Sub

    <Fact>
    Public Sub PartsListCollectsTheMarkedPositions()
        FillProject()
        Using SL As New PartsList
            SL.Init(_Data)
            Dim rows = SL.Ds.Tables("Positions").Rows.Cast(Of DataRow).ToList
            ' Pos 3 has an empty marking and is left out.
            Assert.Equal({"Pos 1", "Pos 2"}, rows.Select(Function(r) CStr(r("Pos"))))
            ' 2 spans give 3 brackets; "2 x" with 3 spans gives (3 + 1) * 2
            Assert.Equal({3, 8}, rows.Select(Function(r) CInt(r("Anz"))))
            ' Sum is Anz times Anzahl: Pos 1 gives 3 × 2 = 6, Pos 2 gives 8 × 1 = 8.
            Assert.Equal({6, 8}, rows.Select(Function(r) CInt(r("Sum"))))
            ' The "2 x " prefix of the marking is dropped from the type.
            Assert.Equal("BRA 2 - K - 350", rows(1)("BRATyp"))
            ' The two positions have different types, so there are two sum rows.
            Assert.Equal(2, SL.Ds.Tables("Sum_BRA").Rows.Count)
        End Using
    End Sub

    <Fact>
    Public Sub RestorationFileIsWrittenAndFoundAtTheNextStart()
        FillProject()
        ' two errors in one session: the later state is the one to restore
        _Data.SaveRestoration()
        ' The constructor removed leftovers, so the first save leaves exactly one file.
        Dim older As String = _Data.RestorationFiles.Single
        _Files.Add(older)
        ' Moving the first file's write time back a minute makes the second one newer, whatever
        ' the clock's resolution.
        File.SetLastWriteTimeUtc(older, DateTime.UtcNow.AddMinutes(-1))
        _Data.Project.PrNr = "2026-18"
        _Data.SaveRestoration()
        ' The newer file must be chosen, not the older one.
        Dim aFI As FileInfo = New SellaVia.Data.WPF.Restoration.Restoration().GetRestorationFileInfo(_Data.RestorationFiles)
        Assert.NotEqual(older, aFI.FullName)
        _Files.Add(aFI.FullName)

        ' as frmMain.LoadFile(aFI.FullName, True)
        _Data.FileName = aFI.FullName
        _Data.Clear()
        _Data.LoadRestoration(aFI.FullName)
        ' After loading, FileName is emptied, so the restored project carries no file name.
        _Data.FileName = String.Empty

        Assert.Equal("2026-18", _Data.Project.PrNr)
        ' EG holds two positions and OG one: 2 + 1 = 3.
        Assert.Equal(3, _Data.RootComponent.List.Cast(Of StructureComponent).Sum(Function(c) c.List.Count))
        ' A restored project counts as changed.
        Assert.True(_Data.Changed)
        ' used up with the older one: nothing is restored a second time
        Assert.Null(New SellaVia.Data.WPF.Restoration.Restoration().GetRestorationFileInfo(_Data.RestorationFiles))
    End Sub
End Class
