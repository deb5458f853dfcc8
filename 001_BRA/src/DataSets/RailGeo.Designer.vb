'------------------------------------------------------------------------------
' Typed DataSet for RailGeo.xsd (the shape of the generated code, with only the members the
' program uses). The data come from the embedded BRA.RailGeo*.xml files that BRAData reads.
'------------------------------------------------------------------------------
Option Strict Off
Option Explicit On

<Global.System.ComponentModel.DesignerCategoryAttribute("code")>
Partial Public Class RailGeo
    Inherits Global.System.Data.DataSet

    Private tableRail As RailDataTable

    Public Sub New()
        MyBase.New()
        Me.DataSetName = "RailGeo"
        Me.tableRail = New RailDataTable()
        MyBase.Tables.Add(Me.tableRail)
    End Sub

    Partial Public Class RailDataTable
        Inherits Global.System.Data.TypedTableBase(Of RailRow)

        Private columnName As Global.System.Data.DataColumn
        Private columnh As Global.System.Data.DataColumn
        Private columnhR2 As Global.System.Data.DataColumn
        Private columnb As Global.System.Data.DataColumn
        Private columnb1 As Global.System.Data.DataColumn
        Private columnd As Global.System.Data.DataColumn
        Private columnt As Global.System.Data.DataColumn
        Private columnhb As Global.System.Data.DataColumn
        Private columnho As Global.System.Data.DataColumn
        Private columnhuo As Global.System.Data.DataColumn
        Private columnhuu As Global.System.Data.DataColumn
        Private columndoo As Global.System.Data.DataColumn
        Private columndou As Global.System.Data.DataColumn
        Private columnduo As Global.System.Data.DataColumn
        Private columnduu As Global.System.Data.DataColumn
        Private columnR1 As Global.System.Data.DataColumn
        Private columnR2 As Global.System.Data.DataColumn

        Public Sub New()
            MyBase.New()
            Me.TableName = "Rail"
            Me.columnName = New Global.System.Data.DataColumn("Name", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnName)
            Me.columnh = New Global.System.Data.DataColumn("h", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnh)
            Me.columnhR2 = New Global.System.Data.DataColumn("hR2", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnhR2)
            Me.columnb = New Global.System.Data.DataColumn("b", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnb)
            Me.columnb1 = New Global.System.Data.DataColumn("b1", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnb1)
            Me.columnd = New Global.System.Data.DataColumn("d", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnd)
            Me.columnt = New Global.System.Data.DataColumn("t", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnt)
            Me.columnhb = New Global.System.Data.DataColumn("hb", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnhb)
            Me.columnho = New Global.System.Data.DataColumn("ho", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnho)
            Me.columnhuo = New Global.System.Data.DataColumn("huo", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnhuo)
            Me.columnhuu = New Global.System.Data.DataColumn("huu", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnhuu)
            Me.columndoo = New Global.System.Data.DataColumn("doo", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columndoo)
            Me.columndou = New Global.System.Data.DataColumn("dou", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columndou)
            Me.columnduo = New Global.System.Data.DataColumn("duo", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnduo)
            Me.columnduu = New Global.System.Data.DataColumn("duu", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnduu)
            Me.columnR1 = New Global.System.Data.DataColumn("R1", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnR1)
            Me.columnR2 = New Global.System.Data.DataColumn("R2", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnR2)
            Me.PrimaryKey = New Global.System.Data.DataColumn() {Me.columnName}
        End Sub

        Public ReadOnly Property Count() As Integer
            Get
                Return Me.Rows.Count
            End Get
        End Property

        Default Public ReadOnly Property Item(ByVal index As Integer) As RailRow
            Get
                Return CType(Me.Rows(index), RailRow)
            End Get
        End Property

        Friend ReadOnly Property NameColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnName
            End Get
        End Property

        Friend ReadOnly Property hColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnh
            End Get
        End Property

        Friend ReadOnly Property hR2Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnhR2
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

        Friend ReadOnly Property dColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnd
            End Get
        End Property

        Friend ReadOnly Property tColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnt
            End Get
        End Property

        Friend ReadOnly Property hbColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnhb
            End Get
        End Property

        Friend ReadOnly Property hoColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnho
            End Get
        End Property

        Friend ReadOnly Property huoColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnhuo
            End Get
        End Property

        Friend ReadOnly Property huuColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnhuu
            End Get
        End Property

        Friend ReadOnly Property dooColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columndoo
            End Get
        End Property

        Friend ReadOnly Property douColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columndou
            End Get
        End Property

        Friend ReadOnly Property duoColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnduo
            End Get
        End Property

        Friend ReadOnly Property duuColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnduu
            End Get
        End Property

        Friend ReadOnly Property R1Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnR1
            End Get
        End Property

        Friend ReadOnly Property R2Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnR2
            End Get
        End Property

        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New RailRow(builder)
        End Function

        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(RailRow)
        End Function
    End Class

    Partial Public Class RailRow
        Inherits Global.System.Data.DataRow

        Private tableRail As RailDataTable

        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tableRail = CType(Me.Table, RailDataTable)
        End Sub

        Public ReadOnly Property Name() As String
            Get
                Try
                    Return CType(Me(Me.tableRail.NameColumn), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Name' in table 'Rail' is DBNull.", e)
                End Try
            End Get
        End Property

        Public ReadOnly Property h() As Double
            Get
                Try
                    Return CType(Me(Me.tableRail.hColumn), Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'h' in table 'Rail' is DBNull.", e)
                End Try
            End Get
        End Property

        Public ReadOnly Property hR2() As Double
            Get
                Try
                    Return CType(Me(Me.tableRail.hR2Column), Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'hR2' in table 'Rail' is DBNull.", e)
                End Try
            End Get
        End Property

        Public ReadOnly Property b() As Double
            Get
                Try
                    Return CType(Me(Me.tableRail.bColumn), Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'b' in table 'Rail' is DBNull.", e)
                End Try
            End Get
        End Property

        Public ReadOnly Property b1() As Double
            Get
                Try
                    Return CType(Me(Me.tableRail.b1Column), Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'b1' in table 'Rail' is DBNull.", e)
                End Try
            End Get
        End Property

        Public ReadOnly Property d() As Double
            Get
                Try
                    Return CType(Me(Me.tableRail.dColumn), Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'd' in table 'Rail' is DBNull.", e)
                End Try
            End Get
        End Property

        Public ReadOnly Property t() As Double
            Get
                Try
                    Return CType(Me(Me.tableRail.tColumn), Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 't' in table 'Rail' is DBNull.", e)
                End Try
            End Get
        End Property

        Public ReadOnly Property hb() As Double
            Get
                Try
                    Return CType(Me(Me.tableRail.hbColumn), Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'hb' in table 'Rail' is DBNull.", e)
                End Try
            End Get
        End Property

        Public ReadOnly Property ho() As Double
            Get
                Try
                    Return CType(Me(Me.tableRail.hoColumn), Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ho' in table 'Rail' is DBNull.", e)
                End Try
            End Get
        End Property

        Public ReadOnly Property huo() As Double
            Get
                Try
                    Return CType(Me(Me.tableRail.huoColumn), Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'huo' in table 'Rail' is DBNull.", e)
                End Try
            End Get
        End Property

        Public ReadOnly Property huu() As Double
            Get
                Try
                    Return CType(Me(Me.tableRail.huuColumn), Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'huu' in table 'Rail' is DBNull.", e)
                End Try
            End Get
        End Property

        Public ReadOnly Property doo() As Double
            Get
                Try
                    Return CType(Me(Me.tableRail.dooColumn), Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'doo' in table 'Rail' is DBNull.", e)
                End Try
            End Get
        End Property

        Public ReadOnly Property dou() As Double
            Get
                Try
                    Return CType(Me(Me.tableRail.douColumn), Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'dou' in table 'Rail' is DBNull.", e)
                End Try
            End Get
        End Property

        Public ReadOnly Property duo() As Double
            Get
                Try
                    Return CType(Me(Me.tableRail.duoColumn), Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'duo' in table 'Rail' is DBNull.", e)
                End Try
            End Get
        End Property

        Public ReadOnly Property duu() As Double
            Get
                Try
                    Return CType(Me(Me.tableRail.duuColumn), Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'duu' in table 'Rail' is DBNull.", e)
                End Try
            End Get
        End Property

        Public ReadOnly Property R1() As Double
            Get
                Try
                    Return CType(Me(Me.tableRail.R1Column), Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'R1' in table 'Rail' is DBNull.", e)
                End Try
            End Get
        End Property

        Public ReadOnly Property R2() As Double
            Get
                Try
                    Return CType(Me(Me.tableRail.R2Column), Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'R2' in table 'Rail' is DBNull.", e)
                End Try
            End Get
        End Property
    End Class
End Class
