'------------------------------------------------------------------------------
' Typed DataSet for BasePlate.xsd (the shape of the generated code, with only the members the
' program uses). The data come from the embedded BRA.BasePlate*.xml files that BRAData reads.
'------------------------------------------------------------------------------
Option Strict Off
Option Explicit On

<Global.System.ComponentModel.DesignerCategoryAttribute("code")>
Partial Public Class BasePlate
    Inherits Global.System.Data.DataSet

    Private tableBRA As BRADataTable

    Public Sub New()
        MyBase.New()
        Me.DataSetName = "BasePlate"
        Me.tableBRA = New BRADataTable()
        MyBase.Tables.Add(Me.tableBRA)
    End Sub

    Partial Public Class BRADataTable
        Inherits Global.System.Data.TypedTableBase(Of BRARow)

        Private columnName As Global.System.Data.DataColumn
        Private columnScrew As Global.System.Data.DataColumn
        Private columnt_Fp As Global.System.Data.DataColumn
        Private columna_Fp As Global.System.Data.DataColumn
        Private columnt_Gp As Global.System.Data.DataColumn
        Private columna_Gp As Global.System.Data.DataColumn
        Private columnb_Gp As Global.System.Data.DataColumn

        Public Sub New()
            MyBase.New()
            Me.TableName = "BRA"
            Me.columnName = New Global.System.Data.DataColumn("Name", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnName)
            Me.columnScrew = New Global.System.Data.DataColumn("Screw", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnScrew)
            Me.columnt_Fp = New Global.System.Data.DataColumn("t_Fp", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnt_Fp)
            Me.columna_Fp = New Global.System.Data.DataColumn("a_Fp", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columna_Fp)
            Me.columnt_Gp = New Global.System.Data.DataColumn("t_Gp", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnt_Gp)
            Me.columna_Gp = New Global.System.Data.DataColumn("a_Gp", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columna_Gp)
            Me.columnb_Gp = New Global.System.Data.DataColumn("b_Gp", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnb_Gp)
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

        Friend ReadOnly Property ScrewColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnScrew
            End Get
        End Property

        Friend ReadOnly Property t_FpColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnt_Fp
            End Get
        End Property

        Friend ReadOnly Property a_FpColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columna_Fp
            End Get
        End Property

        Friend ReadOnly Property t_GpColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnt_Gp
            End Get
        End Property

        Friend ReadOnly Property a_GpColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columna_Gp
            End Get
        End Property

        Friend ReadOnly Property b_GpColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnb_Gp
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

        Public ReadOnly Property Screw() As String
            Get
                Try
                    Return CType(Me(Me.tableBRA.ScrewColumn), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Screw' in table 'BRA' is DBNull.", e)
                End Try
            End Get
        End Property

        Public ReadOnly Property t_Fp() As Double
            Get
                Try
                    Return CType(Me(Me.tableBRA.t_FpColumn), Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 't_Fp' in table 'BRA' is DBNull.", e)
                End Try
            End Get
        End Property

        Public ReadOnly Property a_Fp() As Double
            Get
                Try
                    Return CType(Me(Me.tableBRA.a_FpColumn), Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'a_Fp' in table 'BRA' is DBNull.", e)
                End Try
            End Get
        End Property

        Public ReadOnly Property t_Gp() As Double
            Get
                Try
                    Return CType(Me(Me.tableBRA.t_GpColumn), Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 't_Gp' in table 'BRA' is DBNull.", e)
                End Try
            End Get
        End Property

        Public ReadOnly Property a_Gp() As Double
            Get
                Try
                    Return CType(Me(Me.tableBRA.a_GpColumn), Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'a_Gp' in table 'BRA' is DBNull.", e)
                End Try
            End Get
        End Property

        Public ReadOnly Property b_Gp() As Double
            Get
                Try
                    Return CType(Me(Me.tableBRA.b_GpColumn), Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'b_Gp' in table 'BRA' is DBNull.", e)
                End Try
            End Get
        End Property
    End Class
End Class
