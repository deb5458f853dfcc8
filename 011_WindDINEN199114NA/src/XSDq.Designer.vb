'------------------------------------------------------------------------------
' Typed DataSet of XSDq.xsd: the table q with the columns that the code reads.
'------------------------------------------------------------------------------
Option Strict Off
Option Explicit On

<Global.System.ComponentModel.DesignerCategoryAttribute("code")>  _
Partial Public Class XSDq
    Inherits Global.System.Data.DataSet

    Private tableq As qDataTable

    Public Sub New()
        MyBase.New
        Me.DataSetName = "XSDq"
        Me.Namespace = "http://tempuri.org/XSDq.xsd"
        Me.tableq = New qDataTable()
        MyBase.Tables.Add(Me.tableq)
    End Sub

    Partial Public Class qDataTable
        Inherits Global.System.Data.DataTable

        Private columnh_10 As Global.System.Data.DataColumn
        Private columnh_18 As Global.System.Data.DataColumn
        Private columnh_25 As Global.System.Data.DataColumn

        Public Sub New()
            MyBase.New
            Me.TableName = "q"
            Me.columnh_10 = New Global.System.Data.DataColumn("h_10", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnh_10)
            Me.columnh_18 = New Global.System.Data.DataColumn("h_18", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnh_18)
            Me.columnh_25 = New Global.System.Data.DataColumn("h_25", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnh_25)
        End Sub

        Friend ReadOnly Property h_10Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnh_10
            End Get
        End Property

        Friend ReadOnly Property h_18Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnh_18
            End Get
        End Property

        Friend ReadOnly Property h_25Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnh_25
            End Get
        End Property

        Default Public ReadOnly Property Item(ByVal index As Integer) As qRow
            Get
                Return CType(Me.Rows(index), qRow)
            End Get
        End Property

        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New qRow(builder)
        End Function

        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(qRow)
        End Function
    End Class

    Partial Public Class qRow
        Inherits Global.System.Data.DataRow

        Private tableq As qDataTable

        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tableq = CType(Me.Table, qDataTable)
        End Sub

        Public ReadOnly Property h_10() As Double
            Get
                Try
                    Return CType(Me(Me.tableq.h_10Column), Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'h_10' in table 'q' is DBNull.", e)
                End Try
            End Get
        End Property

        Public ReadOnly Property h_18() As Double
            Get
                Try
                    Return CType(Me(Me.tableq.h_18Column), Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'h_18' in table 'q' is DBNull.", e)
                End Try
            End Get
        End Property

        Public ReadOnly Property h_25() As Double
            Get
                Try
                    Return CType(Me(Me.tableq.h_25Column), Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'h_25' in table 'q' is DBNull.", e)
                End Try
            End Get
        End Property
    End Class
End Class
