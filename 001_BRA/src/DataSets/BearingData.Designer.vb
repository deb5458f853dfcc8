'------------------------------------------------------------------------------
' Typed DataSet for BearingData.xsd (the shape of the generated code, with only the members the
' program uses). The data come from the embedded BRA.BearingData*.xml files that BRAData reads.
'------------------------------------------------------------------------------
Option Strict Off
Option Explicit On

<Global.System.ComponentModel.DesignerCategoryAttribute("code")>
Partial Public Class BearingData
    Inherits Global.System.Data.DataSet

    Private tableBRA As BRADataTable

    Public Sub New()
        MyBase.New()
        Me.DataSetName = "BearingData"
        Me.tableBRA = New BRADataTable()
        MyBase.Tables.Add(Me.tableBRA)
    End Sub

    Partial Public Class BRADataTable
        Inherits Global.System.Data.TypedTableBase(Of BRARow)

        Private columnName As Global.System.Data.DataColumn
        Private columnRail As Global.System.Data.DataColumn
        Private columnBolt As Global.System.Data.DataColumn
        Private columnt_Rp As Global.System.Data.DataColumn
        Private columnl_Rp As Global.System.Data.DataColumn
        Private columnb_Rp As Global.System.Data.DataColumn
        Private columndl_Rp As Global.System.Data.DataColumn
        Private columnFz_Rd_Rail As Global.System.Data.DataColumn
        Private columnFz_Rd_Bolt As Global.System.Data.DataColumn

        Public Sub New()
            MyBase.New()
            Me.TableName = "BRA"
            Me.columnName = New Global.System.Data.DataColumn("Name", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnName)
            Me.columnRail = New Global.System.Data.DataColumn("Rail", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnRail)
            Me.columnBolt = New Global.System.Data.DataColumn("Bolt", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnBolt)
            Me.columnt_Rp = New Global.System.Data.DataColumn("t_Rp", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnt_Rp)
            Me.columnl_Rp = New Global.System.Data.DataColumn("l_Rp", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnl_Rp)
            Me.columnb_Rp = New Global.System.Data.DataColumn("b_Rp", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnb_Rp)
            Me.columndl_Rp = New Global.System.Data.DataColumn("dl_Rp", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columndl_Rp)
            Me.columnFz_Rd_Rail = New Global.System.Data.DataColumn("Fz_Rd_Rail", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnFz_Rd_Rail)
            Me.columnFz_Rd_Bolt = New Global.System.Data.DataColumn("Fz_Rd_Bolt", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnFz_Rd_Bolt)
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

        Friend ReadOnly Property RailColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnRail
            End Get
        End Property

        Friend ReadOnly Property BoltColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnBolt
            End Get
        End Property

        Friend ReadOnly Property t_RpColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnt_Rp
            End Get
        End Property

        Friend ReadOnly Property l_RpColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnl_Rp
            End Get
        End Property

        Friend ReadOnly Property b_RpColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnb_Rp
            End Get
        End Property

        Friend ReadOnly Property dl_RpColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columndl_Rp
            End Get
        End Property

        Friend ReadOnly Property Fz_Rd_RailColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnFz_Rd_Rail
            End Get
        End Property

        Friend ReadOnly Property Fz_Rd_BoltColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnFz_Rd_Bolt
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

        Public ReadOnly Property Rail() As String
            Get
                Try
                    Return CType(Me(Me.tableBRA.RailColumn), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Rail' in table 'BRA' is DBNull.", e)
                End Try
            End Get
        End Property

        Public ReadOnly Property Bolt() As String
            Get
                Try
                    Return CType(Me(Me.tableBRA.BoltColumn), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Bolt' in table 'BRA' is DBNull.", e)
                End Try
            End Get
        End Property

        Public ReadOnly Property t_Rp() As Double
            Get
                Try
                    Return CType(Me(Me.tableBRA.t_RpColumn), Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 't_Rp' in table 'BRA' is DBNull.", e)
                End Try
            End Get
        End Property

        Public ReadOnly Property l_Rp() As Double
            Get
                Try
                    Return CType(Me(Me.tableBRA.l_RpColumn), Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'l_Rp' in table 'BRA' is DBNull.", e)
                End Try
            End Get
        End Property

        Public ReadOnly Property b_Rp() As Double
            Get
                Try
                    Return CType(Me(Me.tableBRA.b_RpColumn), Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'b_Rp' in table 'BRA' is DBNull.", e)
                End Try
            End Get
        End Property

        Public ReadOnly Property dl_Rp() As Double
            Get
                Try
                    Return CType(Me(Me.tableBRA.dl_RpColumn), Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'dl_Rp' in table 'BRA' is DBNull.", e)
                End Try
            End Get
        End Property

        Public ReadOnly Property Fz_Rd_Rail() As Double
            Get
                Try
                    Return CType(Me(Me.tableBRA.Fz_Rd_RailColumn), Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Fz_Rd_Rail' in table 'BRA' is DBNull.", e)
                End Try
            End Get
        End Property

        Public ReadOnly Property Fz_Rd_Bolt() As Double
            Get
                Try
                    Return CType(Me(Me.tableBRA.Fz_Rd_BoltColumn), Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Fz_Rd_Bolt' in table 'BRA' is DBNull.", e)
                End Try
            End Get
        End Property
    End Class
End Class
