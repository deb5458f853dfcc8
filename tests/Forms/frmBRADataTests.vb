Imports Xunit

Public Class frmBRADataTests

    <Fact>
    Public Sub ShowsTheChosenTableInItsGrid()
        ' Using disposes the form even if an assertion fails; Show runs its Load.
        Using f As New frmBRAData
            f.Show()
            Dim tree = CType(f.Controls("TreeView1"), TreeView)
            Dim grid = CType(f.Controls("DataGrid1"), DataGrid)
            ' Load selects the profile geometry.
            Assert.Same(BRAData.Obj.ProfilGeo, grid.DataSource)
            ' The third child of the first root node selects the Resistance table.
            tree.SelectedNode = tree.Nodes(0).Nodes(2)
            Assert.Same(BRAData.Obj.Resistance, grid.DataSource)
            ' The grid's binding count gives the row count of that table, 8.
            Assert.Equal(8, f.BindingContext(grid.DataSource).Count)
            f.Close()
        End Using
    End Sub

End Class
