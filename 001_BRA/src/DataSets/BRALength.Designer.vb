'------------------------------------------------------------------------------
' Typed DataSet for BRALength.xsd (the shape of the generated code, with only the members the
' program uses). The data come from the embedded BRA.BRALength*.xml files that BRAData reads.
'------------------------------------------------------------------------------
Option Strict Off
Option Explicit On

<Global.System.ComponentModel.DesignerCategoryAttribute("code")>
Partial Public Class BRALength
    Inherits Global.System.Data.DataSet

    Private tableBRA As BRADataTable
    Private tableLength As LengthDataTable

    Private relationBRA_Length As Global.System.Data.DataRelation

    Public Sub New()
        MyBase.New()
        Me.DataSetName = "BRALength"
        Me.tableBRA = New BRADataTable()
        MyBase.Tables.Add(Me.tableBRA)
        Me.tableLength = New LengthDataTable()
        MyBase.Tables.Add(Me.tableLength)
        Me.relationBRA_Length = New Global.System.Data.DataRelation("BRA_Length", New Global.System.Data.DataColumn() {Me.tableBRA.BRA_IdColumn}, New Global.System.Data.DataColumn() {Me.tableLength.BRA_IdColumn}, False)
        Me.relationBRA_Length.Nested = True
        Me.Relations.Add(Me.relationBRA_Length)
    End Sub

    Partial Public Class BRADataTable
        Inherits Global.System.Data.TypedTableBase(Of BRARow)

        Private columnName As Global.System.Data.DataColumn
        Private columnBRA_Id As Global.System.Data.DataColumn

        Public Sub New()
            MyBase.New()
            Me.TableName = "BRA"
            Me.columnName = New Global.System.Data.DataColumn("Name", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnName)
            Me.columnBRA_Id = New Global.System.Data.DataColumn("BRA_Id", GetType(Integer), Nothing, Global.System.Data.MappingType.Hidden)
            MyBase.Columns.Add(Me.columnBRA_Id)
            Me.columnBRA_Id.AutoIncrement = True
            Me.PrimaryKey = New Global.System.Data.DataColumn() {Me.columnBRA_Id}
        End Sub

        Public ReadOnly Property Count() As Integer
            Get
                Return Me.Rows.Count
            End Get
        End Property

        Default Public ReadOnly Property Item(ByVal index As Integer) As BRARow
            Get
                Return CType(Me.Rows(index), BRARow)
            End Get
        End Property

        Friend ReadOnly Property NameColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnName
            End Get
        End Property

        Friend ReadOnly Property BRA_IdColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnBRA_Id
            End Get
        End Property

        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New BRARow(builder)
        End Function

        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(BRARow)
        End Function
    End Class

    Partial Public Class BRARow
        Inherits Global.System.Data.DataRow

        Private tableBRA As BRADataTable

        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tableBRA = CType(Me.Table, BRADataTable)
        End Sub

        Public ReadOnly Property Name() As String
            Get
                Try
                    Return CType(Me(Me.tableBRA.NameColumn), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Name' in table 'BRA' is DBNull.", e)
                End Try
            End Get
        End Property

        Public Function GetLengthRows() As LengthRow()
            Return CType(MyBase.GetChildRows(Me.Table.ChildRelations("BRA_Length")), LengthRow())
        End Function
    End Class

    Partial Public Class LengthDataTable
        Inherits Global.System.Data.TypedTableBase(Of LengthRow)

        Private columnL As Global.System.Data.DataColumn
        Private columnPreSize As Global.System.Data.DataColumn
        Private columnBRA_Id As Global.System.Data.DataColumn

        Public Sub New()
            MyBase.New()
            Me.TableName = "Length"
            Me.columnL = New Global.System.Data.DataColumn("L", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnL)
            Me.columnPreSize = New Global.System.Data.DataColumn("PreSize", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnPreSize)
            Me.columnBRA_Id = New Global.System.Data.DataColumn("BRA_Id", GetType(Integer), Nothing, Global.System.Data.MappingType.Hidden)
            MyBase.Columns.Add(Me.columnBRA_Id)
        End Sub

        Public ReadOnly Property Count() As Integer
            Get
                Return Me.Rows.Count
            End Get
        End Property

        Default Public ReadOnly Property Item(ByVal index As Integer) As LengthRow
            Get
                Return CType(Me.Rows(index), LengthRow)
            End Get
        End Property

        Friend ReadOnly Property LColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnL
            End Get
        End Property

        Friend ReadOnly Property PreSizeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnPreSize
            End Get
        End Property

        Friend ReadOnly Property BRA_IdColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnBRA_Id
            End Get
        End Property

        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New LengthRow(builder)
        End Function

        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(LengthRow)
        End Function
    End Class

    Partial Public Class LengthRow
        Inherits Global.System.Data.DataRow

        Private tableLength As LengthDataTable

        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tableLength = CType(Me.Table, LengthDataTable)
        End Sub

        Public ReadOnly Property L() As Double
            Get
                Try
                    Return CType(Me(Me.tableLength.LColumn), Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'L' in table 'Length' is DBNull.", e)
                End Try
            End Get
        End Property

        Public ReadOnly Property PreSize() As Boolean
            Get
                Try
                    Return CType(Me(Me.tableLength.PreSizeColumn), Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'PreSize' in table 'Length' is DBNull.", e)
                End Try
            End Get
        End Property
    End Class
End Class
