' Stand-in for the Microsoft Jet OLE DB 4.0 provider (System.Data.OleDb reading an Access .mdb), which
' does not exist under Mono. The Access database ships as a plain DataSet XML file (with its schema)
' beside the program, under the name of the connection's Data Source with the extension .xml
' (|DataDirectory|\BRA-ArtNum.mdb -> BRA-ArtNum.xml). The connection opens that file, and the adapter
' serves "SELECT * FROM <table>" from it. Only the members ArtNum uses are here.
Imports System.Data
Imports System.IO
Imports System.Text.RegularExpressions

Namespace Global.JetOleDb

    Public Class OleDbConnection
        Private _file As String
        Private _data As DataSet

        Public Sub New(connectionString As String)
            Dim source As String = Regex.Match(connectionString, "Data Source\s*=\s*([^;]+)", RegexOptions.IgnoreCase).Groups(1).Value.Trim
            Dim dir As String = TryCast(AppDomain.CurrentDomain.GetData("DataDirectory"), String)
            If String.IsNullOrEmpty(dir) Then dir = AppDomain.CurrentDomain.BaseDirectory
            source = source.Replace("|DataDirectory|", dir).Replace("\"c, Path.DirectorySeparatorChar)
            _file = Path.ChangeExtension(source, ".xml")
        End Sub

        Public Sub Open()
            Dim data As New DataSet
            data.ReadXml(_file, XmlReadMode.ReadSchema)
            _data = data
        End Sub

        Public Sub Close()
            _data = Nothing
        End Sub

        Friend Function GetTable(name As String) As DataTable
            If _data Is Nothing Then Throw New InvalidOperationException("The connection is not open.")
            If Not _data.Tables.Contains(name) Then Throw New DataException(String.Format("The database engine cannot find the input table or query '{0}'.", name))
            Return _data.Tables(name)
        End Function
    End Class

    Public Class OleDbDataAdapter
        Private _selectCommandText As String
        Private _connection As OleDbConnection

        Public Property ContinueUpdateOnError As Boolean

        Public Sub New(selectCommandText As String, selectConnection As OleDbConnection)
            _selectCommandText = selectCommandText
            _connection = selectConnection
        End Sub

        ''' <summary>
        ''' Adds the rows of the queried table to the named table of the DataSet, as OleDb's Fill does:
        ''' columns are matched by name and missing ones are added. Rows with a key already present
        ''' are refreshed.
        ''' </summary>
        Public Function Fill(dataSet As DataSet, srcTable As String) As Integer
            Dim m As Match = Regex.Match(_selectCommandText, "^\s*SELECT\s+\*\s+FROM\s+\[?(\w+)\]?\s*;?\s*$", RegexOptions.IgnoreCase)
            If Not m.Success Then Throw New NotSupportedException("Only SELECT * FROM <table> is served: " & _selectCommandText)
            Dim source As DataTable = _connection.GetTable(m.Groups(1).Value)
            Dim target As DataTable = dataSet.Tables(srcTable)
            If target Is Nothing Then
                target = source.Clone
                target.TableName = srcTable
                dataSet.Tables.Add(target)
            End If
            For Each column As DataColumn In source.Columns
                If Not target.Columns.Contains(column.ColumnName) Then target.Columns.Add(column.ColumnName, column.DataType)
            Next
            For Each row As DataRow In source.Rows
                Dim values(target.Columns.Count - 1) As Object
                For Each column As DataColumn In source.Columns
                    values(target.Columns(column.ColumnName).Ordinal) = row(column)
                Next
                target.LoadDataRow(values, True)
            Next
            Return source.Rows.Count
        End Function
    End Class

    ''' <summary>
    ''' ArtNum only creates the builders; they would write changes back, which the data file never takes.
    ''' </summary>
    Public Class OleDbCommandBuilder
        Public Sub New(adapter As OleDbDataAdapter)
        End Sub
    End Class

End Namespace
