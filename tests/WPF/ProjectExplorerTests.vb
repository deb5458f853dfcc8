Imports System.Reflection
Imports SellaVia.Data
Imports SellaVia.Data.WPF
Imports Xunit

''' <summary>
''' The tree of the WPF project explorer (SellaVia.Data.WPF) over a project's StructureData: no
''' WPF type is on this path, so it runs under Mono.
''' </summary>
Public Class ProjectExplorerTests

    <Fact>
    Public Sub TreeFollowsTheDataAndCheckingAComponentChecksItsPositions()
        Dim data As New StructureData(Assembly.GetExecutingAssembly(), "BRA")
        Dim comp As StructureComponent = data.RootComponent.AddComponent("Floor 1")
        comp.Add(New StructurePosition With {.Position = "Pos 1"})
        comp.Add(New StructurePosition With {.Position = "Pos 2"})
        data.RootComponent.Add(New StructurePosition With {.Position = "Pos 3"})

        Dim explorer As New ProjectExplorerViewModel(data)

        ' project folder > (project, Positions > (Floor 1 > (Pos 1, Pos 2), Pos 3))
        Dim folder As TreeViewItemViewModel = Assert.Single(explorer.Items)
        Assert.Equal(2, folder.Items.Count)
        Dim positions As TreeViewItemViewModel = folder.Items(1)
        Assert.Equal({"Floor 1", "Pos 3"}, positions.Items.Select(Function(n) n.Text))
        Dim compNode As TreeViewItemViewModel = positions.Items(0)
        Assert.Same(comp, compNode.Element)
        Assert.Equal({"Pos 1", "Pos 2"}, compNode.Items.Select(Function(n) n.Text))

        ' Checking the component checks its positions; Positions is then mixed, as Pos 3 is not.
        compNode.IsChecked = True
        Assert.True(compNode.Items.All(Function(n) n.IsChecked = True))
        Assert.Null(positions.IsChecked)
        Assert.Equal(3, explorer.CheckedItems.Count)

        ' Unchecking one position makes the component mixed and drops both from the checked list.
        compNode.Items(1).IsChecked = False
        Assert.Null(compNode.IsChecked)
        Assert.Equal({compNode.Items(0)}, explorer.CheckedItems)
    End Sub

    <Fact>
    Public Sub PasteInsertsTheLastCopyAndNumbersCopiesOfANameWithBrackets()
        Dim data As New StructureData(Assembly.GetExecutingAssembly(), "BRA")
        data.RootComponent.Add(New StructurePosition With {.Position = "Pos [A]"})
        data.RootComponent.Add(New StructurePosition With {.Position = "Pos 2"})
        Dim explorer As New ProjectExplorerViewModel(data)
        Dim positions As TreeViewItemViewModel = explorer.Items(0).Items(1)

        ' The checked position pasted twice: the second copy gets the next number.
        positions.Items(0).IsChecked = True
        explorer.Copy()
        explorer.Insert(Nothing)
        explorer.Insert(Nothing)

        ' A copy with nothing checked copies the selected position, and that one is pasted.
        positions.Items(0).IsChecked = False
        data.SelectedElement = positions.Items(1).Element
        explorer.Copy()
        explorer.Insert(Nothing)

        Assert.Equal({"Pos [A]", "Pos 2", "Pos [A] - Copy (1)", "Pos [A] - Copy (2)", "Pos 2 (2) - Copy"},
                     data.RootComponent.List.Select(Function(e) e.Text))
    End Sub
End Class
