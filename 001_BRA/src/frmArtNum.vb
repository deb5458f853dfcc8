''' <summary>
''' Shows the article-number tables of ArtNum (BRA-A, BRA-N, BRA-AJ, BRA-NJ), read-only. The grid
''' lists the tables; a click opens one.
''' </summary>
Public Class frmArtNum
    Inherits Form

    Public Function Display(ByVal ds As Data.DataSet) As DialogResult
        DataGrid1.DataSource = ds
        Return ShowDialog()
    End Function

End Class
