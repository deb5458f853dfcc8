'------------------------------------------------------------------------------
' Typed DataSet for ProfileGeo.xsd (the shape of the generated code, with only the members the
' program uses). The data come from the embedded BRA.ProfileGeo*.xml files that BRAData reads.
'------------------------------------------------------------------------------
Option Strict Off
Option Explicit On

<Global.System.ComponentModel.DesignerCategoryAttribute("code")>
Partial Public Class ProfileGeo
    Inherits Global.System.Data.DataSet

    Private tableBRA As BRADataTable

    Public Sub New()
        MyBase.New()
        Me.DataSetName = "ProfileGeo"
        Me.tableBRA = New BRADataTable()
        MyBase.Tables.Add(Me.tableBRA)
    End Sub

    Partial Public Class BRADataTable
        Inherits Global.System.Data.TypedTableBase(Of BRARow)

        Private columnName As Global.System.Data.DataColumn
        Private columnb As Global.System.Data.DataColumn
        Private columnb1 As Global.System.Data.DataColumn
        Private columnh As Global.System.Data.DataColumn
        Private columnb2 As Global.System.Data.DataColumn
        Private columnt As Global.System.Data.DataColumn
        Private columnr As Global.System.Data.DataColumn

        Public Sub New()
            MyBase.New()
            Me.TableName = "BRA"
            Me.columnName = New Global.System.Data.DataColumn("Name", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnName)
            Me.columnb = New Global.System.Data.DataColumn("b", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnb)
            Me.columnb1 = New Global.System.Data.DataColumn("b1", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnb1)
            Me.columnh = New Global.System.Data.DataColumn("h", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnh)
            Me.columnb2 = New Global.System.Data.DataColumn("b2", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnb2)
            Me.columnt = New Global.System.Data.DataColumn("t", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnt)
            Me.columnr = New Global.System.Data.DataColumn("r", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnr)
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

        Friend ReadOnly Property bColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnb
            End Get
        End Property

        Friend ReadOnly Property b1Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnb1
            End Get
        End Property

        Friend ReadOnly Property hColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnh
            End Get
        End Property

        Friend ReadOnly Property b2Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnb2
            End Get
        End Property

        Friend ReadOnly Property tColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnt
            End Get
        End Property

        Friend ReadOnly Property rColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnr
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

        Public ReadOnly Property b() As Double
            Get
                Try
                    Return CType(Me(Me.tableBRA.bColumn), Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'b' in table 'BRA' is DBNull.", e)
                End Try
            End Get
        End Property

        Public ReadOnly Property b1() As Double
            Get
                Try
                    Return CType(Me(Me.tableBRA.b1Column), Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'b1' in table 'BRA' is DBNull.", e)
                End Try
            End Get
        End Property

        Public ReadOnly Property h() As Double
            Get
                Try
                    Return CType(Me(Me.tableBRA.hColumn), Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'h' in table 'BRA' is DBNull.", e)
                End Try
            End Get
        End Property

        Public ReadOnly Property b2() As Double
            Get
                Try
                    Return CType(Me(Me.tableBRA.b2Column), Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'b2' in table 'BRA' is DBNull.", e)
                End Try
            End Get
        End Property

        Public ReadOnly Property t() As Double
            Get
                Try
                    Return CType(Me(Me.tableBRA.tColumn), Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 't' in table 'BRA' is DBNull.", e)
                End Try
            End Get
        End Property

        Public ReadOnly Property r() As Double
            Get
                Try
                    Return CType(Me(Me.tableBRA.rColumn), Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'r' in table 'BRA' is DBNull.", e)
                End Try
            End Get
        End Property
    End Class
End Class
