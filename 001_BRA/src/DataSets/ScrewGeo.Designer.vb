'------------------------------------------------------------------------------
' Typed DataSet for ScrewGeo.xsd (the shape of the generated code, with only the members the
' program uses). The data come from the embedded BRA.ScrewGeo*.xml files that BRAData reads.
'------------------------------------------------------------------------------
Option Strict Off
Option Explicit On

<Global.System.ComponentModel.DesignerCategoryAttribute("code")>
Partial Public Class ScrewGeo
    Inherits Global.System.Data.DataSet

    Private tableScrew As ScrewDataTable

    Public Sub New()
        MyBase.New()
        Me.DataSetName = "ScrewGeo"
        Me.tableScrew = New ScrewDataTable()
        MyBase.Tables.Add(Me.tableScrew)
    End Sub

    Partial Public Class ScrewDataTable
        Inherits Global.System.Data.TypedTableBase(Of ScrewRow)

        Private columnName As Global.System.Data.DataColumn
        Private columnm As Global.System.Data.DataColumn
        Private columnk As Global.System.Data.DataColumn
        Private columnmin_e As Global.System.Data.DataColumn
        Private columnd_disc As Global.System.Data.DataColumn
        Private columnt_disc As Global.System.Data.DataColumn

        Public Sub New()
            MyBase.New()
            Me.TableName = "Screw"
            Me.columnName = New Global.System.Data.DataColumn("Name", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnName)
            Me.columnm = New Global.System.Data.DataColumn("m", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnm)
            Me.columnk = New Global.System.Data.DataColumn("k", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnk)
            Me.columnmin_e = New Global.System.Data.DataColumn("min_e", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnmin_e)
            Me.columnd_disc = New Global.System.Data.DataColumn("d_disc", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnd_disc)
            Me.columnt_disc = New Global.System.Data.DataColumn("t_disc", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnt_disc)
            Me.PrimaryKey = New Global.System.Data.DataColumn() {Me.columnName}
        End Sub

        Public ReadOnly Property Count() As Integer
            Get
                Return Me.Rows.Count
            End Get
        End Property

        Default Public ReadOnly Property Item(ByVal index As Integer) As ScrewRow
            Get
                Return CType(Me.Rows(index), ScrewRow)
            End Get
        End Property

        Friend ReadOnly Property NameColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnName
            End Get
        End Property

        Friend ReadOnly Property mColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnm
            End Get
        End Property

        Friend ReadOnly Property kColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnk
            End Get
        End Property

        Friend ReadOnly Property min_eColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnmin_e
            End Get
        End Property

        Friend ReadOnly Property d_discColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnd_disc
            End Get
        End Property

        Friend ReadOnly Property t_discColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnt_disc
            End Get
        End Property

        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New ScrewRow(builder)
        End Function

        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(ScrewRow)
        End Function
    End Class

    Partial Public Class ScrewRow
        Inherits Global.System.Data.DataRow

        Private tableScrew As ScrewDataTable

        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tableScrew = CType(Me.Table, ScrewDataTable)
        End Sub

        Public ReadOnly Property Name() As String
            Get
                Try
                    Return CType(Me(Me.tableScrew.NameColumn), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Name' in table 'Screw' is DBNull.", e)
                End Try
            End Get
        End Property

        Public ReadOnly Property m() As Double
            Get
                Try
                    Return CType(Me(Me.tableScrew.mColumn), Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'm' in table 'Screw' is DBNull.", e)
                End Try
            End Get
        End Property

        Public ReadOnly Property k() As Double
            Get
                Try
                    Return CType(Me(Me.tableScrew.kColumn), Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'k' in table 'Screw' is DBNull.", e)
                End Try
            End Get
        End Property

        Public ReadOnly Property min_e() As Double
            Get
                Try
                    Return CType(Me(Me.tableScrew.min_eColumn), Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'min_e' in table 'Screw' is DBNull.", e)
                End Try
            End Get
        End Property

        Public ReadOnly Property d_disc() As Double
            Get
                Try
                    Return CType(Me(Me.tableScrew.d_discColumn), Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'd_disc' in table 'Screw' is DBNull.", e)
                End Try
            End Get
        End Property

        Public ReadOnly Property t_disc() As Double
            Get
                Try
                    Return CType(Me(Me.tableScrew.t_discColumn), Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 't_disc' in table 'Screw' is DBNull.", e)
                End Try
            End Get
        End Property
    End Class
End Class
