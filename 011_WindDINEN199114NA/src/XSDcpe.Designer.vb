'------------------------------------------------------------------------------
' Typed DataSet of XSDcpe.xsd: the table cpe with the columns that the code reads.
'------------------------------------------------------------------------------
Option Strict Off
Option Explicit On

<Global.System.ComponentModel.DesignerCategoryAttribute("code")>  _
Partial Public Class XSDcpe
    Inherits Global.System.Data.DataSet

    Private tablecpe As cpeDataTable

    Public Sub New()
        MyBase.New
        Me.DataSetName = "XSDcpe"
        Me.Namespace = "http://tempuri.org/XSDcpe.xsd"
        Me.tablecpe = New cpeDataTable()
        MyBase.Tables.Add(Me.tablecpe)
    End Sub

    Partial Public Class cpeDataTable
        Inherits Global.System.Data.DataTable

        Private columnA_cpe10 As Global.System.Data.DataColumn
        Private columnA_cpe1 As Global.System.Data.DataColumn
        Private columnB_cpe10 As Global.System.Data.DataColumn
        Private columnB_cpe1 As Global.System.Data.DataColumn
        Private columnC_cpe10 As Global.System.Data.DataColumn
        Private columnC_cpe1 As Global.System.Data.DataColumn
        Private columnD_cpe10 As Global.System.Data.DataColumn
        Private columnD_cpe1 As Global.System.Data.DataColumn
        Private columnE_cpe10 As Global.System.Data.DataColumn
        Private columnE_cpe1 As Global.System.Data.DataColumn

        Public Sub New()
            MyBase.New
            Me.TableName = "cpe"
            Me.columnA_cpe10 = New Global.System.Data.DataColumn("A_cpe10", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnA_cpe10)
            Me.columnA_cpe1 = New Global.System.Data.DataColumn("A_cpe1", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnA_cpe1)
            Me.columnB_cpe10 = New Global.System.Data.DataColumn("B_cpe10", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnB_cpe10)
            Me.columnB_cpe1 = New Global.System.Data.DataColumn("B_cpe1", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnB_cpe1)
            Me.columnC_cpe10 = New Global.System.Data.DataColumn("C_cpe10", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnC_cpe10)
            Me.columnC_cpe1 = New Global.System.Data.DataColumn("C_cpe1", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnC_cpe1)
            Me.columnD_cpe10 = New Global.System.Data.DataColumn("D_cpe10", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnD_cpe10)
            Me.columnD_cpe1 = New Global.System.Data.DataColumn("D_cpe1", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnD_cpe1)
            Me.columnE_cpe10 = New Global.System.Data.DataColumn("E_cpe10", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnE_cpe10)
            Me.columnE_cpe1 = New Global.System.Data.DataColumn("E_cpe1", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnE_cpe1)
        End Sub

        Friend ReadOnly Property A_cpe10Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnA_cpe10
            End Get
        End Property

        Friend ReadOnly Property A_cpe1Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnA_cpe1
            End Get
        End Property

        Friend ReadOnly Property B_cpe10Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnB_cpe10
            End Get
        End Property

        Friend ReadOnly Property B_cpe1Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnB_cpe1
            End Get
        End Property

        Friend ReadOnly Property C_cpe10Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnC_cpe10
            End Get
        End Property

        Friend ReadOnly Property C_cpe1Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnC_cpe1
            End Get
        End Property

        Friend ReadOnly Property D_cpe10Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnD_cpe10
            End Get
        End Property

        Friend ReadOnly Property D_cpe1Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnD_cpe1
            End Get
        End Property

        Friend ReadOnly Property E_cpe10Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnE_cpe10
            End Get
        End Property

        Friend ReadOnly Property E_cpe1Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnE_cpe1
            End Get
        End Property

        Default Public ReadOnly Property Item(ByVal index As Integer) As cpeRow
            Get
                Return CType(Me.Rows(index), cpeRow)
            End Get
        End Property

        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New cpeRow(builder)
        End Function

        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(cpeRow)
        End Function
    End Class

    Partial Public Class cpeRow
        Inherits Global.System.Data.DataRow

        Private tablecpe As cpeDataTable

        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tablecpe = CType(Me.Table, cpeDataTable)
        End Sub

        Public ReadOnly Property A_cpe10() As Double
            Get
                Try
                    Return CType(Me(Me.tablecpe.A_cpe10Column), Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'A_cpe10' in table 'cpe' is DBNull.", e)
                End Try
            End Get
        End Property

        Public ReadOnly Property A_cpe1() As Double
            Get
                Try
                    Return CType(Me(Me.tablecpe.A_cpe1Column), Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'A_cpe1' in table 'cpe' is DBNull.", e)
                End Try
            End Get
        End Property

        Public ReadOnly Property B_cpe10() As Double
            Get
                Try
                    Return CType(Me(Me.tablecpe.B_cpe10Column), Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'B_cpe10' in table 'cpe' is DBNull.", e)
                End Try
            End Get
        End Property

        Public ReadOnly Property B_cpe1() As Double
            Get
                Try
                    Return CType(Me(Me.tablecpe.B_cpe1Column), Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'B_cpe1' in table 'cpe' is DBNull.", e)
                End Try
            End Get
        End Property

        Public ReadOnly Property C_cpe10() As Double
            Get
                Try
                    Return CType(Me(Me.tablecpe.C_cpe10Column), Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'C_cpe10' in table 'cpe' is DBNull.", e)
                End Try
            End Get
        End Property

        Public ReadOnly Property C_cpe1() As Double
            Get
                Try
                    Return CType(Me(Me.tablecpe.C_cpe1Column), Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'C_cpe1' in table 'cpe' is DBNull.", e)
                End Try
            End Get
        End Property

        Public ReadOnly Property D_cpe10() As Double
            Get
                Try
                    Return CType(Me(Me.tablecpe.D_cpe10Column), Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'D_cpe10' in table 'cpe' is DBNull.", e)
                End Try
            End Get
        End Property

        Public ReadOnly Property D_cpe1() As Double
            Get
                Try
                    Return CType(Me(Me.tablecpe.D_cpe1Column), Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'D_cpe1' in table 'cpe' is DBNull.", e)
                End Try
            End Get
        End Property

        Public ReadOnly Property E_cpe10() As Double
            Get
                Try
                    Return CType(Me(Me.tablecpe.E_cpe10Column), Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'E_cpe10' in table 'cpe' is DBNull.", e)
                End Try
            End Get
        End Property

        Public ReadOnly Property E_cpe1() As Double
            Get
                Try
                    Return CType(Me(Me.tablecpe.E_cpe1Column), Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'E_cpe1' in table 'cpe' is DBNull.", e)
                End Try
            End Get
        End Property
    End Class
End Class
