'------------------------------------------------------------------------------
' Typed DataSet for Resistance.xsd (the shape of the generated code, with only the members the
' program uses). The data come from the embedded BRA.Resistance*.xml files that BRAData reads.
'------------------------------------------------------------------------------
Option Strict Off
Option Explicit On

<Global.System.ComponentModel.DesignerCategoryAttribute("code")>
Partial Public Class Resistance
    Inherits Global.System.Data.DataSet

    Private tableBRA As BRADataTable

    Public Sub New()
        MyBase.New()
        Me.DataSetName = "Resistance"
        Me.tableBRA = New BRADataTable()
        MyBase.Tables.Add(Me.tableBRA)
    End Sub

    Partial Public Class BRADataTable
        Inherits Global.System.Data.TypedTableBase(Of BRARow)

        Private columnName As Global.System.Data.DataColumn
        Private columnM_id As Global.System.Data.DataColumn
        Private columnzul_Vz As Global.System.Data.DataColumn
        Private columnZ_Rd As Global.System.Data.DataColumn
        Private columnzul_FDRd As Global.System.Data.DataColumn
        Private columnNRd As Global.System.Data.DataColumn
        Private columnNpl_d As Global.System.Data.DataColumn
        Private columnMpl_yd As Global.System.Data.DataColumn
        Private columnMpl_zd As Global.System.Data.DataColumn
        Private columnzul_Vy As Global.System.Data.DataColumn

        Public Sub New()
            MyBase.New()
            Me.TableName = "BRA"
            Me.columnName = New Global.System.Data.DataColumn("Name", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnName)
            Me.columnM_id = New Global.System.Data.DataColumn("M_id", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnM_id)
            Me.columnzul_Vz = New Global.System.Data.DataColumn("zul_Vz", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnzul_Vz)
            Me.columnZ_Rd = New Global.System.Data.DataColumn("Z_Rd", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnZ_Rd)
            Me.columnzul_FDRd = New Global.System.Data.DataColumn("zul_FDRd", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnzul_FDRd)
            Me.columnNRd = New Global.System.Data.DataColumn("NRd", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnNRd)
            Me.columnNpl_d = New Global.System.Data.DataColumn("Npl_d", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnNpl_d)
            Me.columnMpl_yd = New Global.System.Data.DataColumn("Mpl_yd", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnMpl_yd)
            Me.columnMpl_zd = New Global.System.Data.DataColumn("Mpl_zd", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnMpl_zd)
            Me.columnzul_Vy = New Global.System.Data.DataColumn("zul_Vy", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnzul_Vy)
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

        Friend ReadOnly Property M_idColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnM_id
            End Get
        End Property

        Friend ReadOnly Property zul_VzColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnzul_Vz
            End Get
        End Property

        Friend ReadOnly Property Z_RdColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnZ_Rd
            End Get
        End Property

        Friend ReadOnly Property zul_FDRdColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnzul_FDRd
            End Get
        End Property

        Friend ReadOnly Property NRdColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnNRd
            End Get
        End Property

        Friend ReadOnly Property Npl_dColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnNpl_d
            End Get
        End Property

        Friend ReadOnly Property Mpl_ydColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnMpl_yd
            End Get
        End Property

        Friend ReadOnly Property Mpl_zdColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnMpl_zd
            End Get
        End Property

        Friend ReadOnly Property zul_VyColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnzul_Vy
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

        Public ReadOnly Property M_id() As Double
            Get
                Try
                    Return CType(Me(Me.tableBRA.M_idColumn), Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'M_id' in table 'BRA' is DBNull.", e)
                End Try
            End Get
        End Property

        Public ReadOnly Property zul_Vz() As Double
            Get
                Try
                    Return CType(Me(Me.tableBRA.zul_VzColumn), Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'zul_Vz' in table 'BRA' is DBNull.", e)
                End Try
            End Get
        End Property

        Public ReadOnly Property Z_Rd() As Double
            Get
                Try
                    Return CType(Me(Me.tableBRA.Z_RdColumn), Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Z_Rd' in table 'BRA' is DBNull.", e)
                End Try
            End Get
        End Property

        Public ReadOnly Property zul_FDRd() As Double
            Get
                Try
                    Return CType(Me(Me.tableBRA.zul_FDRdColumn), Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'zul_FDRd' in table 'BRA' is DBNull.", e)
                End Try
            End Get
        End Property

        Public ReadOnly Property NRd() As Double
            Get
                Try
                    Return CType(Me(Me.tableBRA.NRdColumn), Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'NRd' in table 'BRA' is DBNull.", e)
                End Try
            End Get
        End Property

        Public ReadOnly Property Npl_d() As Double
            Get
                Try
                    Return CType(Me(Me.tableBRA.Npl_dColumn), Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Npl_d' in table 'BRA' is DBNull.", e)
                End Try
            End Get
        End Property

        Public ReadOnly Property Mpl_yd() As Double
            Get
                Try
                    Return CType(Me(Me.tableBRA.Mpl_ydColumn), Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Mpl_yd' in table 'BRA' is DBNull.", e)
                End Try
            End Get
        End Property

        Public ReadOnly Property Mpl_zd() As Double
            Get
                Try
                    Return CType(Me(Me.tableBRA.Mpl_zdColumn), Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Mpl_zd' in table 'BRA' is DBNull.", e)
                End Try
            End Get
        End Property

        Public ReadOnly Property zul_Vy() As Double
            Get
                Try
                    Return CType(Me(Me.tableBRA.zul_VyColumn), Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'zul_Vy' in table 'BRA' is DBNull.", e)
                End Try
            End Get
        End Property
    End Class
End Class
