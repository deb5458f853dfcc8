'------------------------------------------------------------------------------
' Typed DataSet for Temperature.xsd (the shape of the generated code, with only the members the
' program uses). The data come from the embedded BRA.Temperature*.xml files that BRAData reads.
'------------------------------------------------------------------------------
Option Strict Off
Option Explicit On

<Global.System.ComponentModel.DesignerCategoryAttribute("code")>
Partial Public Class Temperature
    Inherits Global.System.Data.DataSet

    Private tableBRA As BRADataTable

    Public Sub New()
        MyBase.New()
        Me.DataSetName = "Temperature"
        Me.tableBRA = New BRADataTable()
        MyBase.Tables.Add(Me.tableBRA)
    End Sub

    Partial Public Class BRADataTable
        Inherits Global.System.Data.TypedTableBase(Of BRARow)

        Private columnName As Global.System.Data.DataColumn
        Private columnf_min As Global.System.Data.DataColumn
        Private columnL_BRA_1 As Global.System.Data.DataColumn
        Private columnM_zd_lo_deltaT_1 As Global.System.Data.DataColumn
        Private columnL_BRA_2 As Global.System.Data.DataColumn
        Private columnM_zd_lo_deltaT_2 As Global.System.Data.DataColumn
        Private columnL_BRA_3 As Global.System.Data.DataColumn
        Private columnM_zd_lo_deltaT_3 As Global.System.Data.DataColumn
        Private columnM_zd_lo As Global.System.Data.DataColumn

        Public Sub New()
            MyBase.New()
            Me.TableName = "BRA"
            Me.columnName = New Global.System.Data.DataColumn("Name", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnName)
            Me.columnf_min = New Global.System.Data.DataColumn("f_min", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnf_min)
            Me.columnL_BRA_1 = New Global.System.Data.DataColumn("L_BRA_1", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnL_BRA_1)
            Me.columnM_zd_lo_deltaT_1 = New Global.System.Data.DataColumn("M_zd_lo_deltaT_1", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnM_zd_lo_deltaT_1)
            Me.columnL_BRA_2 = New Global.System.Data.DataColumn("L_BRA_2", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnL_BRA_2)
            Me.columnM_zd_lo_deltaT_2 = New Global.System.Data.DataColumn("M_zd_lo_deltaT_2", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnM_zd_lo_deltaT_2)
            Me.columnL_BRA_3 = New Global.System.Data.DataColumn("L_BRA_3", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnL_BRA_3)
            Me.columnM_zd_lo_deltaT_3 = New Global.System.Data.DataColumn("M_zd_lo_deltaT_3", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnM_zd_lo_deltaT_3)
            Me.columnM_zd_lo = New Global.System.Data.DataColumn("M_zd_lo", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnM_zd_lo)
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

        Friend ReadOnly Property L_BRA_1Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnL_BRA_1
            End Get
        End Property

        Friend ReadOnly Property M_zd_lo_deltaT_1Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnM_zd_lo_deltaT_1
            End Get
        End Property

        Friend ReadOnly Property L_BRA_2Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnL_BRA_2
            End Get
        End Property

        Friend ReadOnly Property M_zd_lo_deltaT_2Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnM_zd_lo_deltaT_2
            End Get
        End Property

        Friend ReadOnly Property L_BRA_3Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnL_BRA_3
            End Get
        End Property

        Friend ReadOnly Property M_zd_lo_deltaT_3Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnM_zd_lo_deltaT_3
            End Get
        End Property

        Friend ReadOnly Property M_zd_loColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnM_zd_lo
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

        Public ReadOnly Property L_BRA_1() As Double
            Get
                Try
                    Return CType(Me(Me.tableBRA.L_BRA_1Column), Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'L_BRA_1' in table 'BRA' is DBNull.", e)
                End Try
            End Get
        End Property

        Public ReadOnly Property M_zd_lo_deltaT_1() As Double
            Get
                Try
                    Return CType(Me(Me.tableBRA.M_zd_lo_deltaT_1Column), Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'M_zd_lo_deltaT_1' in table 'BRA' is DBNull.", e)
                End Try
            End Get
        End Property

        Public ReadOnly Property L_BRA_2() As Double
            Get
                Try
                    Return CType(Me(Me.tableBRA.L_BRA_2Column), Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'L_BRA_2' in table 'BRA' is DBNull.", e)
                End Try
            End Get
        End Property

        Public ReadOnly Property M_zd_lo_deltaT_2() As Double
            Get
                Try
                    Return CType(Me(Me.tableBRA.M_zd_lo_deltaT_2Column), Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'M_zd_lo_deltaT_2' in table 'BRA' is DBNull.", e)
                End Try
            End Get
        End Property

        Public ReadOnly Property L_BRA_3() As Double
            Get
                Try
                    Return CType(Me(Me.tableBRA.L_BRA_3Column), Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'L_BRA_3' in table 'BRA' is DBNull.", e)
                End Try
            End Get
        End Property

        Public ReadOnly Property M_zd_lo_deltaT_3() As Double
            Get
                Try
                    Return CType(Me(Me.tableBRA.M_zd_lo_deltaT_3Column), Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'M_zd_lo_deltaT_3' in table 'BRA' is DBNull.", e)
                End Try
            End Get
        End Property

        Public ReadOnly Property M_zd_lo() As Double
            Get
                Try
                    Return CType(Me(Me.tableBRA.M_zd_loColumn), Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'M_zd_lo' in table 'BRA' is DBNull.", e)
                End Try
            End Get
        End Property
    End Class
End Class
