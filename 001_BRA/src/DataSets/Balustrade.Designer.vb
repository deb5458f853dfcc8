'------------------------------------------------------------------------------
' Typed DataSet for Balustrade.xsd (the shape of the generated code, with only the members the
' program uses). The data come from the embedded BRA.Balustrade*.xml files that BRAData reads.
'------------------------------------------------------------------------------
Option Strict Off
Option Explicit On

<Global.System.ComponentModel.DesignerCategoryAttribute("code")>
Partial Public Class Balustrade
    Inherits Global.System.Data.DataSet

    Private tableBRA As BRADataTable

    Public Sub New()
        MyBase.New()
        Me.DataSetName = "Balustrade"
        Me.tableBRA = New BRADataTable()
        MyBase.Tables.Add(Me.tableBRA)
    End Sub

    Partial Public Class BRADataTable
        Inherits Global.System.Data.TypedTableBase(Of BRARow)

        Private columnName As Global.System.Data.DataColumn
        Private columnf_min As Global.System.Data.DataColumn
        Private columnds As Global.System.Data.DataColumn
        Private columni As Global.System.Data.DataColumn
        Private columnlb_gew As Global.System.Data.DataColumn
        Private columnuR As Global.System.Data.DataColumn
        Private columnte As Global.System.Data.DataColumn
        Private columnCnom_i As Global.System.Data.DataColumn
        Private columnCnom_a As Global.System.Data.DataColumn

        Public Sub New()
            MyBase.New()
            Me.TableName = "BRA"
            Me.columnName = New Global.System.Data.DataColumn("Name", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnName)
            Me.columnf_min = New Global.System.Data.DataColumn("f_min", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnf_min)
            Me.columnds = New Global.System.Data.DataColumn("ds", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnds)
            Me.columni = New Global.System.Data.DataColumn("i", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columni)
            Me.columnlb_gew = New Global.System.Data.DataColumn("lb_gew", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnlb_gew)
            Me.columnuR = New Global.System.Data.DataColumn("uR", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnuR)
            Me.columnte = New Global.System.Data.DataColumn("te", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnte)
            Me.columnCnom_i = New Global.System.Data.DataColumn("Cnom_i", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCnom_i)
            Me.columnCnom_a = New Global.System.Data.DataColumn("Cnom_a", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCnom_a)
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

        Friend ReadOnly Property f_minColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnf_min
            End Get
        End Property

        Friend ReadOnly Property dsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnds
            End Get
        End Property

        Friend ReadOnly Property iColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columni
            End Get
        End Property

        Friend ReadOnly Property lb_gewColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnlb_gew
            End Get
        End Property

        Friend ReadOnly Property uRColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnuR
            End Get
        End Property

        Friend ReadOnly Property teColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnte
            End Get
        End Property

        Friend ReadOnly Property Cnom_iColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCnom_i
            End Get
        End Property

        Friend ReadOnly Property Cnom_aColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCnom_a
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

        Public ReadOnly Property f_min() As Double
            Get
                Try
                    Return CType(Me(Me.tableBRA.f_minColumn), Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'f_min' in table 'BRA' is DBNull.", e)
                End Try
            End Get
        End Property

        Public ReadOnly Property ds() As Double
            Get
                Try
                    Return CType(Me(Me.tableBRA.dsColumn), Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ds' in table 'BRA' is DBNull.", e)
                End Try
            End Get
        End Property

        Public ReadOnly Property i() As Double
            Get
                Try
                    Return CType(Me(Me.tableBRA.iColumn), Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'i' in table 'BRA' is DBNull.", e)
                End Try
            End Get
        End Property

        Public ReadOnly Property lb_gew() As Double
            Get
                Try
                    Return CType(Me(Me.tableBRA.lb_gewColumn), Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'lb_gew' in table 'BRA' is DBNull.", e)
                End Try
            End Get
        End Property

        Public ReadOnly Property uR() As Double
            Get
                Try
                    Return CType(Me(Me.tableBRA.uRColumn), Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'uR' in table 'BRA' is DBNull.", e)
                End Try
            End Get
        End Property

        Public ReadOnly Property te() As Double
            Get
                Try
                    Return CType(Me(Me.tableBRA.teColumn), Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'te' in table 'BRA' is DBNull.", e)
                End Try
            End Get
        End Property

        Public ReadOnly Property Cnom_i() As Double
            Get
                Try
                    Return CType(Me(Me.tableBRA.Cnom_iColumn), Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Cnom_i' in table 'BRA' is DBNull.", e)
                End Try
            End Get
        End Property

        Public ReadOnly Property Cnom_a() As Double
            Get
                Try
                    Return CType(Me(Me.tableBRA.Cnom_aColumn), Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Cnom_a' in table 'BRA' is DBNull.", e)
                End Try
            End Get
        End Property
    End Class
End Class
