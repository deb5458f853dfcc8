'------------------------------------------------------------------------------
' Typed DataSet for HSScrewGeo.xsd (the shape of the generated code, with only the members the
' program uses). The data come from the embedded BRA.HSScrewGeo*.xml files that BRAData reads.
'------------------------------------------------------------------------------
Option Strict Off
Option Explicit On

<Global.System.ComponentModel.DesignerCategoryAttribute("code")>
Partial Public Class HSScrewGeo
    Inherits Global.System.Data.DataSet

    Private tableHSScrew As HSScrewDataTable

    Public Sub New()
        MyBase.New()
        Me.DataSetName = "HSScrewGeo"
        Me.tableHSScrew = New HSScrewDataTable()
        MyBase.Tables.Add(Me.tableHSScrew)
    End Sub

    Partial Public Class HSScrewDataTable
        Inherits Global.System.Data.TypedTableBase(Of HSScrewRow)

        Private columnName As Global.System.Data.DataColumn
        Private columnd1 As Global.System.Data.DataColumn
        Private columnd2 As Global.System.Data.DataColumn
        Private columnd3 As Global.System.Data.DataColumn
        Private columnh1 As Global.System.Data.DataColumn
        Private columnh2 As Global.System.Data.DataColumn
        Private columnh3 As Global.System.Data.DataColumn
        Private columna As Global.System.Data.DataColumn
        Private columnr As Global.System.Data.DataColumn

        Public Sub New()
            MyBase.New()
            Me.TableName = "HSScrew"
            Me.columnName = New Global.System.Data.DataColumn("Name", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnName)
            Me.columnd1 = New Global.System.Data.DataColumn("d1", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnd1)
            Me.columnd2 = New Global.System.Data.DataColumn("d2", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnd2)
            Me.columnd3 = New Global.System.Data.DataColumn("d3", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnd3)
            Me.columnh1 = New Global.System.Data.DataColumn("h1", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnh1)
            Me.columnh2 = New Global.System.Data.DataColumn("h2", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnh2)
            Me.columnh3 = New Global.System.Data.DataColumn("h3", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnh3)
            Me.columna = New Global.System.Data.DataColumn("a", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columna)
            Me.columnr = New Global.System.Data.DataColumn("r", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnr)
            Me.PrimaryKey = New Global.System.Data.DataColumn() {Me.columnName}
        End Sub

        Public ReadOnly Property Count() As Integer
            Get
                Return Me.Rows.Count
            End Get
        End Property

        Default Public ReadOnly Property Item(ByVal index As Integer) As HSScrewRow
            Get
                Return CType(Me.Rows(index), HSScrewRow)
            End Get
        End Property

        Friend ReadOnly Property NameColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnName
            End Get
        End Property

        Friend ReadOnly Property d1Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnd1
            End Get
        End Property

        Friend ReadOnly Property d2Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnd2
            End Get
        End Property

        Friend ReadOnly Property d3Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnd3
            End Get
        End Property

        Friend ReadOnly Property h1Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnh1
            End Get
        End Property

        Friend ReadOnly Property h2Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnh2
            End Get
        End Property

        Friend ReadOnly Property h3Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnh3
            End Get
        End Property

        Friend ReadOnly Property aColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columna
            End Get
        End Property

        Friend ReadOnly Property rColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnr
            End Get
        End Property

        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New HSScrewRow(builder)
        End Function

        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(HSScrewRow)
        End Function
    End Class

    Partial Public Class HSScrewRow
        Inherits Global.System.Data.DataRow

        Private tableHSScrew As HSScrewDataTable

        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tableHSScrew = CType(Me.Table, HSScrewDataTable)
        End Sub

        Public ReadOnly Property Name() As String
            Get
                Try
                    Return CType(Me(Me.tableHSScrew.NameColumn), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Name' in table 'HSScrew' is DBNull.", e)
                End Try
            End Get
        End Property

        Public ReadOnly Property d1() As Double
            Get
                Try
                    Return CType(Me(Me.tableHSScrew.d1Column), Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'd1' in table 'HSScrew' is DBNull.", e)
                End Try
            End Get
        End Property

        Public ReadOnly Property d2() As Double
            Get
                Try
                    Return CType(Me(Me.tableHSScrew.d2Column), Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'd2' in table 'HSScrew' is DBNull.", e)
                End Try
            End Get
        End Property

        Public ReadOnly Property d3() As Double
            Get
                Try
                    Return CType(Me(Me.tableHSScrew.d3Column), Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'd3' in table 'HSScrew' is DBNull.", e)
                End Try
            End Get
        End Property

        Public ReadOnly Property h1() As Double
            Get
                Try
                    Return CType(Me(Me.tableHSScrew.h1Column), Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'h1' in table 'HSScrew' is DBNull.", e)
                End Try
            End Get
        End Property

        Public ReadOnly Property h2() As Double
            Get
                Try
                    Return CType(Me(Me.tableHSScrew.h2Column), Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'h2' in table 'HSScrew' is DBNull.", e)
                End Try
            End Get
        End Property

        Public ReadOnly Property h3() As Double
            Get
                Try
                    Return CType(Me(Me.tableHSScrew.h3Column), Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'h3' in table 'HSScrew' is DBNull.", e)
                End Try
            End Get
        End Property

        Public ReadOnly Property a() As Double
            Get
                Try
                    Return CType(Me(Me.tableHSScrew.aColumn), Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'a' in table 'HSScrew' is DBNull.", e)
                End Try
            End Get
        End Property

        Public ReadOnly Property r() As Double
            Get
                Try
                    Return CType(Me(Me.tableHSScrew.rColumn), Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'r' in table 'HSScrew' is DBNull.", e)
                End Try
            End Get
        End Property
    End Class
End Class
