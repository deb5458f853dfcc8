'------------------------------------------------------------------------------
' Typed DataSet for SectionProperties.xsd (the shape of the generated code, with only the members the
' program uses). The data come from the embedded BRA.SectionProperties*.xml files that BRAData reads.
'------------------------------------------------------------------------------
Option Strict Off
Option Explicit On

<Global.System.ComponentModel.DesignerCategoryAttribute("code")>
Partial Public Class SectionProperties
    Inherits Global.System.Data.DataSet

    Private tableBRA As BRADataTable

    Public Sub New()
        MyBase.New()
        Me.DataSetName = "SectionProperties"
        Me.tableBRA = New BRADataTable()
        MyBase.Tables.Add(Me.tableBRA)
    End Sub

    Partial Public Class BRADataTable
        Inherits Global.System.Data.TypedTableBase(Of BRARow)

        Private columnName As Global.System.Data.DataColumn
        Private columnA As Global.System.Data.DataColumn
        Private columnIy As Global.System.Data.DataColumn
        Private columnIz As Global.System.Data.DataColumn
        Private columnWy_el As Global.System.Data.DataColumn
        Private columnWz_el As Global.System.Data.DataColumn

        Public Sub New()
            MyBase.New()
            Me.TableName = "BRA"
            Me.columnName = New Global.System.Data.DataColumn("Name", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnName)
            Me.columnA = New Global.System.Data.DataColumn("A", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnA)
            Me.columnIy = New Global.System.Data.DataColumn("Iy", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnIy)
            Me.columnIz = New Global.System.Data.DataColumn("Iz", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnIz)
            Me.columnWy_el = New Global.System.Data.DataColumn("Wy_el", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnWy_el)
            Me.columnWz_el = New Global.System.Data.DataColumn("Wz_el", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnWz_el)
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

        Friend ReadOnly Property AColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnA
            End Get
        End Property

        Friend ReadOnly Property IyColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnIy
            End Get
        End Property

        Friend ReadOnly Property IzColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnIz
            End Get
        End Property

        Friend ReadOnly Property Wy_elColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnWy_el
            End Get
        End Property

        Friend ReadOnly Property Wz_elColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnWz_el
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

        Public ReadOnly Property A() As Double
            Get
                Try
                    Return CType(Me(Me.tableBRA.AColumn), Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'A' in table 'BRA' is DBNull.", e)
                End Try
            End Get
        End Property

        Public ReadOnly Property Iy() As Double
            Get
                Try
                    Return CType(Me(Me.tableBRA.IyColumn), Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Iy' in table 'BRA' is DBNull.", e)
                End Try
            End Get
        End Property

        Public ReadOnly Property Iz() As Double
            Get
                Try
                    Return CType(Me(Me.tableBRA.IzColumn), Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Iz' in table 'BRA' is DBNull.", e)
                End Try
            End Get
        End Property

        Public ReadOnly Property Wy_el() As Double
            Get
                Try
                    Return CType(Me(Me.tableBRA.Wy_elColumn), Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Wy_el' in table 'BRA' is DBNull.", e)
                End Try
            End Get
        End Property

        Public ReadOnly Property Wz_el() As Double
            Get
                Try
                    Return CType(Me(Me.tableBRA.Wz_elColumn), Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Wz_el' in table 'BRA' is DBNull.", e)
                End Try
            End Get
        End Property
    End Class
End Class
