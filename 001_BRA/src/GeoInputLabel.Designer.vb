Option Strict Off
Option Explicit On

Partial Public Class GeoInputLabel
    Inherits Global.System.Data.DataSet
    
    Partial Public Class MaxDataTable
        Inherits Global.System.Data.TypedTableBase(Of MaxRow)
        
        Private columnC1 As Global.System.Data.DataColumn
        
        Private columnC2 As Global.System.Data.DataColumn
        
        Private columnC3 As Global.System.Data.DataColumn
        
        Private columnC4 As Global.System.Data.DataColumn
        
        Private columnC5 As Global.System.Data.DataColumn
        
        Private columnC6 As Global.System.Data.DataColumn
        
        Private columnC7 As Global.System.Data.DataColumn
        
        Private columnC8 As Global.System.Data.DataColumn
        
        Private columnC9 As Global.System.Data.DataColumn
        
        Private columnC10 As Global.System.Data.DataColumn
        
        Private columnC11 As Global.System.Data.DataColumn
        
        Private columnC12 As Global.System.Data.DataColumn
        
        Private columnC13 As Global.System.Data.DataColumn
        
        Private columnC14 As Global.System.Data.DataColumn
        
        Private columnC15 As Global.System.Data.DataColumn
        
        Private columnC16 As Global.System.Data.DataColumn
        
        Private columnC17 As Global.System.Data.DataColumn
        
        Private columnC18 As Global.System.Data.DataColumn
        
        Private columnC19 As Global.System.Data.DataColumn
        
        Private columnC20 As Global.System.Data.DataColumn
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Event MaxRowChanging As MaxRowChangeEventHandler

        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Event MaxRowChanged As MaxRowChangeEventHandler

        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Event MaxRowDeleting As MaxRowChangeEventHandler

        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Event MaxRowDeleted As MaxRowChangeEventHandler

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Friend Sub InitVars()
            Me.columnC1 = MyBase.Columns("C1")
            Me.columnC2 = MyBase.Columns("C2")
            Me.columnC3 = MyBase.Columns("C3")
            Me.columnC4 = MyBase.Columns("C4")
            Me.columnC5 = MyBase.Columns("C5")
            Me.columnC6 = MyBase.Columns("C6")
            Me.columnC7 = MyBase.Columns("C7")
            Me.columnC8 = MyBase.Columns("C8")
            Me.columnC9 = MyBase.Columns("C9")
            Me.columnC10 = MyBase.Columns("C10")
            Me.columnC11 = MyBase.Columns("C11")
            Me.columnC12 = MyBase.Columns("C12")
            Me.columnC13 = MyBase.Columns("C13")
            Me.columnC14 = MyBase.Columns("C14")
            Me.columnC15 = MyBase.Columns("C15")
            Me.columnC16 = MyBase.Columns("C16")
            Me.columnC17 = MyBase.Columns("C17")
            Me.columnC18 = MyBase.Columns("C18")
            Me.columnC19 = MyBase.Columns("C19")
            Me.columnC20 = MyBase.Columns("C20")
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Private Sub InitClass()
            Me.columnC1 = New Global.System.Data.DataColumn("C1", GetType(Single), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnC1)
            Me.columnC2 = New Global.System.Data.DataColumn("C2", GetType(Single), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnC2)
            Me.columnC3 = New Global.System.Data.DataColumn("C3", GetType(Single), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnC3)
            Me.columnC4 = New Global.System.Data.DataColumn("C4", GetType(Single), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnC4)
            Me.columnC5 = New Global.System.Data.DataColumn("C5", GetType(Single), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnC5)
            Me.columnC6 = New Global.System.Data.DataColumn("C6", GetType(Single), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnC6)
            Me.columnC7 = New Global.System.Data.DataColumn("C7", GetType(Single), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnC7)
            Me.columnC8 = New Global.System.Data.DataColumn("C8", GetType(Single), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnC8)
            Me.columnC9 = New Global.System.Data.DataColumn("C9", GetType(Single), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnC9)
            Me.columnC10 = New Global.System.Data.DataColumn("C10", GetType(Single), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnC10)
            Me.columnC11 = New Global.System.Data.DataColumn("C11", GetType(Single), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnC11)
            Me.columnC12 = New Global.System.Data.DataColumn("C12", GetType(Single), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnC12)
            Me.columnC13 = New Global.System.Data.DataColumn("C13", GetType(Single), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnC13)
            Me.columnC14 = New Global.System.Data.DataColumn("C14", GetType(Single), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnC14)
            Me.columnC15 = New Global.System.Data.DataColumn("C15", GetType(Single), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnC15)
            Me.columnC16 = New Global.System.Data.DataColumn("C16", GetType(Single), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnC16)
            Me.columnC17 = New Global.System.Data.DataColumn("C17", GetType(Single), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnC17)
            Me.columnC18 = New Global.System.Data.DataColumn("C18", GetType(Single), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnC18)
            Me.columnC19 = New Global.System.Data.DataColumn("C19", GetType(Single), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnC19)
            Me.columnC20 = New Global.System.Data.DataColumn("C20", GetType(Single), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnC20)
            Me.columnC1.DefaultValue = CType(0!,Single)
            Me.columnC2.DefaultValue = CType(0!,Single)
            Me.columnC3.DefaultValue = CType(0!,Single)
            Me.columnC4.DefaultValue = CType(0!,Single)
            Me.columnC5.DefaultValue = CType(0!,Single)
            Me.columnC6.DefaultValue = CType(0!,Single)
            Me.columnC7.DefaultValue = CType(0!,Single)
            Me.columnC8.DefaultValue = CType(0!,Single)
            Me.columnC9.DefaultValue = CType(0!,Single)
            Me.columnC10.DefaultValue = CType(0!,Single)
            Me.columnC11.DefaultValue = CType(0!,Single)
            Me.columnC12.DefaultValue = CType(0!,Single)
            Me.columnC13.DefaultValue = CType(0!,Single)
            Me.columnC14.DefaultValue = CType(0!,Single)
            Me.columnC15.DefaultValue = CType(0!,Single)
            Me.columnC16.DefaultValue = CType(0!,Single)
            Me.columnC17.DefaultValue = CType(0!,Single)
            Me.columnC18.DefaultValue = CType(0!,Single)
            Me.columnC19.DefaultValue = CType(0!,Single)
            Me.columnC20.DefaultValue = CType(0!,Single)
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Function NewMaxRow() As MaxRow
            Return CType(Me.NewRow,MaxRow)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New MaxRow(builder)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(MaxRow)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            If (Not (Me.MaxRowChangedEvent) Is Nothing) Then
                RaiseEvent MaxRowChanged(Me, New MaxRowChangeEvent(CType(e.Row,MaxRow), e.Action))
            End If
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            If (Not (Me.MaxRowChangingEvent) Is Nothing) Then
                RaiseEvent MaxRowChanging(Me, New MaxRowChangeEvent(CType(e.Row,MaxRow), e.Action))
            End If
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Sub OnRowDeleted(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            If (Not (Me.MaxRowDeletedEvent) Is Nothing) Then
                RaiseEvent MaxRowDeleted(Me, New MaxRowChangeEvent(CType(e.Row,MaxRow), e.Action))
            End If
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Sub OnRowDeleting(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            If (Not (Me.MaxRowDeletingEvent) Is Nothing) Then
                RaiseEvent MaxRowDeleting(Me, New MaxRowChangeEvent(CType(e.Row,MaxRow), e.Action))
            End If
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Sub RemoveMaxRow(ByVal row As MaxRow)
            Me.Rows.Remove(row)
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Shared Function GetTypedTableSchema(ByVal xs As Global.System.Xml.Schema.XmlSchemaSet) As Global.System.Xml.Schema.XmlSchemaComplexType
            Dim type As Global.System.Xml.Schema.XmlSchemaComplexType = New Global.System.Xml.Schema.XmlSchemaComplexType
            Dim sequence As Global.System.Xml.Schema.XmlSchemaSequence = New Global.System.Xml.Schema.XmlSchemaSequence
            Dim ds As GeoInputLabel = New GeoInputLabel
            Dim any1 As Global.System.Xml.Schema.XmlSchemaAny = New Global.System.Xml.Schema.XmlSchemaAny
            any1.Namespace = "http://www.w3.org/2001/XMLSchema"
            any1.MinOccurs = New Decimal(0)
            any1.MaxOccurs = Decimal.MaxValue
            any1.ProcessContents = Global.System.Xml.Schema.XmlSchemaContentProcessing.Lax
            sequence.Items.Add(any1)
            Dim any2 As Global.System.Xml.Schema.XmlSchemaAny = New Global.System.Xml.Schema.XmlSchemaAny
            any2.Namespace = "urn:schemas-microsoft-com:xml-diffgram-v1"
            any2.MinOccurs = New Decimal(1)
            any2.ProcessContents = Global.System.Xml.Schema.XmlSchemaContentProcessing.Lax
            sequence.Items.Add(any2)
            Dim attribute1 As Global.System.Xml.Schema.XmlSchemaAttribute = New Global.System.Xml.Schema.XmlSchemaAttribute
            attribute1.Name = "namespace"
            attribute1.FixedValue = ds.Namespace
            type.Attributes.Add(attribute1)
            Dim attribute2 As Global.System.Xml.Schema.XmlSchemaAttribute = New Global.System.Xml.Schema.XmlSchemaAttribute
            attribute2.Name = "tableTypeName"
            attribute2.FixedValue = "MaxDataTable"
            type.Attributes.Add(attribute2)
            type.Particle = sequence
            Dim dsSchema As Global.System.Xml.Schema.XmlSchema = ds.GetSchemaSerializable
            If xs.Contains(dsSchema.TargetNamespace) Then
                Dim s1 As Global.System.IO.MemoryStream = New Global.System.IO.MemoryStream
                Dim s2 As Global.System.IO.MemoryStream = New Global.System.IO.MemoryStream
                Try 
                    Dim schema As Global.System.Xml.Schema.XmlSchema = Nothing
                    dsSchema.Write(s1)
                    Dim schemas As Global.System.Collections.IEnumerator = xs.Schemas(dsSchema.TargetNamespace).GetEnumerator
                    Do While schemas.MoveNext
                        schema = CType(schemas.Current,Global.System.Xml.Schema.XmlSchema)
                        s2.SetLength(0)
                        schema.Write(s2)
                        If (s1.Length = s2.Length) Then
                            s1.Position = 0
                            s2.Position = 0
                            
                            Do While ((s1.Position <> s1.Length)  _
                                        AndAlso (s1.ReadByte = s2.ReadByte))
                                
                                
                            Loop
                            If (s1.Position = s1.Length) Then
                                Return type
                            End If
                        End If
                        
                    Loop
                Finally
                    If (Not (s1) Is Nothing) Then
                        s1.Close
                    End If
                    If (Not (s2) Is Nothing) Then
                        s2.Close
                    End If
                End Try
            End If
            xs.Add(dsSchema)
            Return type
        End Function
    End Class
    
    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    Partial Public Class LabelRow
        Inherits Global.System.Data.DataRow
        
        Private tableLabel As LabelDataTable
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tableLabel = CType(Me.Table,LabelDataTable)
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property C1() As String
            Get
                Try 
                    Return CType(Me(Me.tableLabel.C1Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'C1' in table 'Label' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableLabel.C1Column) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property C2() As String
            Get
                Try 
                    Return CType(Me(Me.tableLabel.C2Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'C2' in table 'Label' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableLabel.C2Column) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property C3() As String
            Get
                Try 
                    Return CType(Me(Me.tableLabel.C3Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'C3' in table 'Label' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableLabel.C3Column) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property C4() As String
            Get
                Try 
                    Return CType(Me(Me.tableLabel.C4Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'C4' in table 'Label' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableLabel.C4Column) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property C5() As String
            Get
                Try 
                    Return CType(Me(Me.tableLabel.C5Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'C5' in table 'Label' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableLabel.C5Column) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property C6() As String
            Get
                Try 
                    Return CType(Me(Me.tableLabel.C6Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'C6' in table 'Label' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableLabel.C6Column) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property C7() As String
            Get
                Try 
                    Return CType(Me(Me.tableLabel.C7Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'C7' in table 'Label' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableLabel.C7Column) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property C8() As String
            Get
                Try 
                    Return CType(Me(Me.tableLabel.C8Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'C8' in table 'Label' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableLabel.C8Column) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property C9() As String
            Get
                Try 
                    Return CType(Me(Me.tableLabel.C9Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'C9' in table 'Label' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableLabel.C9Column) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property C10() As String
            Get
                Try 
                    Return CType(Me(Me.tableLabel.C10Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'C10' in table 'Label' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableLabel.C10Column) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property C11() As String
            Get
                Try 
                    Return CType(Me(Me.tableLabel.C11Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'C11' in table 'Label' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableLabel.C11Column) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property C12() As String
            Get
                Try 
                    Return CType(Me(Me.tableLabel.C12Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'C12' in table 'Label' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableLabel.C12Column) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property C13() As String
            Get
                Try 
                    Return CType(Me(Me.tableLabel.C13Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'C13' in table 'Label' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableLabel.C13Column) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property C14() As String
            Get
                Try 
                    Return CType(Me(Me.tableLabel.C14Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'C14' in table 'Label' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableLabel.C14Column) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property C15() As String
            Get
                Try 
                    Return CType(Me(Me.tableLabel.C15Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'C15' in table 'Label' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableLabel.C15Column) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property C16() As String
            Get
                Try 
                    Return CType(Me(Me.tableLabel.C16Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'C16' in table 'Label' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableLabel.C16Column) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property C17() As String
            Get
                Try 
                    Return CType(Me(Me.tableLabel.C17Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'C17' in table 'Label' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableLabel.C17Column) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property C18() As String
            Get
                Try 
                    Return CType(Me(Me.tableLabel.C18Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'C18' in table 'Label' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableLabel.C18Column) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property C19() As String
            Get
                Try 
                    Return CType(Me(Me.tableLabel.C19Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'C19' in table 'Label' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableLabel.C19Column) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property C20() As String
            Get
                Try 
                    Return CType(Me(Me.tableLabel.C20Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'C20' in table 'Label' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableLabel.C20Column) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Function IsC1Null() As Boolean
            Return Me.IsNull(Me.tableLabel.C1Column)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Sub SetC1Null()
            Me(Me.tableLabel.C1Column) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Function IsC2Null() As Boolean
            Return Me.IsNull(Me.tableLabel.C2Column)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Sub SetC2Null()
            Me(Me.tableLabel.C2Column) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Function IsC3Null() As Boolean
            Return Me.IsNull(Me.tableLabel.C3Column)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Sub SetC3Null()
            Me(Me.tableLabel.C3Column) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Function IsC4Null() As Boolean
            Return Me.IsNull(Me.tableLabel.C4Column)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Sub SetC4Null()
            Me(Me.tableLabel.C4Column) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Function IsC5Null() As Boolean
            Return Me.IsNull(Me.tableLabel.C5Column)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Sub SetC5Null()
            Me(Me.tableLabel.C5Column) = Global.System.Convert.DBNull
        End Sub

    End Class
    
    Private tableLabel As LabelDataTable
    Private tableValues As ValuesDataTable
    Private tableMin As MinDataTable
    Private tableMax As MaxDataTable
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
    Public Sub New()
        MyBase.New
        Me.BeginInit
        Me.InitClass
        Me.EndInit
    End Sub
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
    Private Sub InitClass()
        Me.DataSetName = "GeoInputLabel"
        Me.tableLabel = New LabelDataTable()
        MyBase.Tables.Add(Me.tableLabel)
        Me.tableValues = New ValuesDataTable()
        MyBase.Tables.Add(Me.tableValues)
        Me.tableMin = New MinDataTable()
        MyBase.Tables.Add(Me.tableMin)
        Me.tableMax = New MaxDataTable()
        MyBase.Tables.Add(Me.tableMax)
    End Sub
    
    Public Delegate Sub MaxRowChangeEventHandler(ByVal sender As Object, ByVal e As MaxRowChangeEvent)
    
    Partial Public Class LabelDataTable
        Inherits Global.System.Data.TypedTableBase(Of LabelRow)
        
        Private columnC1 As Global.System.Data.DataColumn
        
        Private columnC2 As Global.System.Data.DataColumn
        
        Private columnC3 As Global.System.Data.DataColumn
        
        Private columnC4 As Global.System.Data.DataColumn
        
        Private columnC5 As Global.System.Data.DataColumn
        
        Private columnC6 As Global.System.Data.DataColumn
        
        Private columnC7 As Global.System.Data.DataColumn
        
        Private columnC8 As Global.System.Data.DataColumn
        
        Private columnC9 As Global.System.Data.DataColumn
        
        Private columnC10 As Global.System.Data.DataColumn
        
        Private columnC11 As Global.System.Data.DataColumn
        
        Private columnC12 As Global.System.Data.DataColumn
        
        Private columnC13 As Global.System.Data.DataColumn
        
        Private columnC14 As Global.System.Data.DataColumn
        
        Private columnC15 As Global.System.Data.DataColumn
        
        Private columnC16 As Global.System.Data.DataColumn
        
        Private columnC17 As Global.System.Data.DataColumn
        
        Private columnC18 As Global.System.Data.DataColumn
        
        Private columnC19 As Global.System.Data.DataColumn
        
        Private columnC20 As Global.System.Data.DataColumn
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Sub New()
            MyBase.New
            Me.TableName = "Label"
            Me.BeginInit
            Me.InitClass
            Me.EndInit
        End Sub
        
        Public ReadOnly Property C1Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnC1
            End Get
        End Property
        
        Public ReadOnly Property C2Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnC2
            End Get
        End Property
        
        Public ReadOnly Property C3Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnC3
            End Get
        End Property
        
        Public ReadOnly Property C4Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnC4
            End Get
        End Property
        
        Public ReadOnly Property C5Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnC5
            End Get
        End Property
        
        Public ReadOnly Property C6Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnC6
            End Get
        End Property
        
        Public ReadOnly Property C7Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnC7
            End Get
        End Property
        
        Public ReadOnly Property C8Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnC8
            End Get
        End Property
        
        Public ReadOnly Property C9Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnC9
            End Get
        End Property
        
        Public ReadOnly Property C10Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnC10
            End Get
        End Property
        
        Public ReadOnly Property C11Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnC11
            End Get
        End Property
        
        Public ReadOnly Property C12Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnC12
            End Get
        End Property
        
        Public ReadOnly Property C13Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnC13
            End Get
        End Property
        
        Public ReadOnly Property C14Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnC14
            End Get
        End Property
        
        Public ReadOnly Property C15Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnC15
            End Get
        End Property
        
        Public ReadOnly Property C16Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnC16
            End Get
        End Property
        
        Public ReadOnly Property C17Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnC17
            End Get
        End Property
        
        Public ReadOnly Property C18Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnC18
            End Get
        End Property
        
        Public ReadOnly Property C19Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnC19
            End Get
        End Property
        
        Public ReadOnly Property C20Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnC20
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Private Sub InitClass()
            Me.columnC1 = New Global.System.Data.DataColumn("C1", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnC1)
            Me.columnC2 = New Global.System.Data.DataColumn("C2", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnC2)
            Me.columnC3 = New Global.System.Data.DataColumn("C3", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnC3)
            Me.columnC4 = New Global.System.Data.DataColumn("C4", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnC4)
            Me.columnC5 = New Global.System.Data.DataColumn("C5", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnC5)
            Me.columnC6 = New Global.System.Data.DataColumn("C6", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnC6)
            Me.columnC7 = New Global.System.Data.DataColumn("C7", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnC7)
            Me.columnC8 = New Global.System.Data.DataColumn("C8", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnC8)
            Me.columnC9 = New Global.System.Data.DataColumn("C9", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnC9)
            Me.columnC10 = New Global.System.Data.DataColumn("C10", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnC10)
            Me.columnC11 = New Global.System.Data.DataColumn("C11", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnC11)
            Me.columnC12 = New Global.System.Data.DataColumn("C12", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnC12)
            Me.columnC13 = New Global.System.Data.DataColumn("C13", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnC13)
            Me.columnC14 = New Global.System.Data.DataColumn("C14", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnC14)
            Me.columnC15 = New Global.System.Data.DataColumn("C15", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnC15)
            Me.columnC16 = New Global.System.Data.DataColumn("C16", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnC16)
            Me.columnC17 = New Global.System.Data.DataColumn("C17", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnC17)
            Me.columnC18 = New Global.System.Data.DataColumn("C18", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnC18)
            Me.columnC19 = New Global.System.Data.DataColumn("C19", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnC19)
            Me.columnC20 = New Global.System.Data.DataColumn("C20", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnC20)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New LabelRow(builder)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(LabelRow)
        End Function
    End Class
    
    Partial Public Class ValuesDataTable
        Inherits Global.System.Data.TypedTableBase(Of ValuesRow)
        
        Private columnC1 As Global.System.Data.DataColumn
        
        Private columnC2 As Global.System.Data.DataColumn
        
        Private columnC3 As Global.System.Data.DataColumn
        
        Private columnC4 As Global.System.Data.DataColumn
        
        Private columnC5 As Global.System.Data.DataColumn
        
        Private columnC6 As Global.System.Data.DataColumn
        
        Private columnC7 As Global.System.Data.DataColumn
        
        Private columnC8 As Global.System.Data.DataColumn
        
        Private columnC9 As Global.System.Data.DataColumn
        
        Private columnC10 As Global.System.Data.DataColumn
        
        Private columnC11 As Global.System.Data.DataColumn
        
        Private columnC12 As Global.System.Data.DataColumn
        
        Private columnC13 As Global.System.Data.DataColumn
        
        Private columnC14 As Global.System.Data.DataColumn
        
        Private columnC15 As Global.System.Data.DataColumn
        
        Private columnC16 As Global.System.Data.DataColumn
        
        Private columnC17 As Global.System.Data.DataColumn
        
        Private columnC18 As Global.System.Data.DataColumn
        
        Private columnC19 As Global.System.Data.DataColumn
        
        Private columnC20 As Global.System.Data.DataColumn
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Sub New()
            MyBase.New
            Me.TableName = "Values"
            Me.BeginInit
            Me.InitClass
            Me.EndInit
        End Sub
        
        Public ReadOnly Property C1Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnC1
            End Get
        End Property
        
        Public ReadOnly Property C2Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnC2
            End Get
        End Property
        
        Public ReadOnly Property C3Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnC3
            End Get
        End Property
        
        Public ReadOnly Property C4Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnC4
            End Get
        End Property
        
        Public ReadOnly Property C5Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnC5
            End Get
        End Property
        
        Public ReadOnly Property C6Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnC6
            End Get
        End Property
        
        Public ReadOnly Property C7Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnC7
            End Get
        End Property
        
        Public ReadOnly Property C8Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnC8
            End Get
        End Property
        
        Public ReadOnly Property C9Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnC9
            End Get
        End Property
        
        Public ReadOnly Property C10Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnC10
            End Get
        End Property
        
        Public ReadOnly Property C11Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnC11
            End Get
        End Property
        
        Public ReadOnly Property C12Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnC12
            End Get
        End Property
        
        Public ReadOnly Property C13Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnC13
            End Get
        End Property
        
        Public ReadOnly Property C14Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnC14
            End Get
        End Property
        
        Public ReadOnly Property C15Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnC15
            End Get
        End Property
        
        Public ReadOnly Property C16Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnC16
            End Get
        End Property
        
        Public ReadOnly Property C17Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnC17
            End Get
        End Property
        
        Public ReadOnly Property C18Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnC18
            End Get
        End Property
        
        Public ReadOnly Property C19Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnC19
            End Get
        End Property
        
        Public ReadOnly Property C20Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnC20
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Private Sub InitClass()
            Me.columnC1 = New Global.System.Data.DataColumn("C1", GetType(Single), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnC1)
            Me.columnC2 = New Global.System.Data.DataColumn("C2", GetType(Single), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnC2)
            Me.columnC3 = New Global.System.Data.DataColumn("C3", GetType(Single), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnC3)
            Me.columnC4 = New Global.System.Data.DataColumn("C4", GetType(Single), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnC4)
            Me.columnC5 = New Global.System.Data.DataColumn("C5", GetType(Single), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnC5)
            Me.columnC6 = New Global.System.Data.DataColumn("C6", GetType(Single), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnC6)
            Me.columnC7 = New Global.System.Data.DataColumn("C7", GetType(Single), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnC7)
            Me.columnC8 = New Global.System.Data.DataColumn("C8", GetType(Single), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnC8)
            Me.columnC9 = New Global.System.Data.DataColumn("C9", GetType(Single), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnC9)
            Me.columnC10 = New Global.System.Data.DataColumn("C10", GetType(Single), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnC10)
            Me.columnC11 = New Global.System.Data.DataColumn("C11", GetType(Single), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnC11)
            Me.columnC12 = New Global.System.Data.DataColumn("C12", GetType(Single), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnC12)
            Me.columnC13 = New Global.System.Data.DataColumn("C13", GetType(Single), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnC13)
            Me.columnC14 = New Global.System.Data.DataColumn("C14", GetType(Single), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnC14)
            Me.columnC15 = New Global.System.Data.DataColumn("C15", GetType(Single), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnC15)
            Me.columnC16 = New Global.System.Data.DataColumn("C16", GetType(Single), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnC16)
            Me.columnC17 = New Global.System.Data.DataColumn("C17", GetType(Single), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnC17)
            Me.columnC18 = New Global.System.Data.DataColumn("C18", GetType(Single), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnC18)
            Me.columnC19 = New Global.System.Data.DataColumn("C19", GetType(Single), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnC19)
            Me.columnC20 = New Global.System.Data.DataColumn("C20", GetType(Single), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnC20)
            Me.columnC1.DefaultValue = CType(0!,Single)
            Me.columnC2.DefaultValue = CType(0!,Single)
            Me.columnC3.DefaultValue = CType(0!,Single)
            Me.columnC4.DefaultValue = CType(0!,Single)
            Me.columnC5.DefaultValue = CType(0!,Single)
            Me.columnC6.DefaultValue = CType(0!,Single)
            Me.columnC7.DefaultValue = CType(0!,Single)
            Me.columnC8.DefaultValue = CType(0!,Single)
            Me.columnC9.DefaultValue = CType(0!,Single)
            Me.columnC10.DefaultValue = CType(0!,Single)
            Me.columnC11.DefaultValue = CType(0!,Single)
            Me.columnC12.DefaultValue = CType(0!,Single)
            Me.columnC13.DefaultValue = CType(0!,Single)
            Me.columnC14.DefaultValue = CType(0!,Single)
            Me.columnC15.DefaultValue = CType(0!,Single)
            Me.columnC16.DefaultValue = CType(0!,Single)
            Me.columnC17.DefaultValue = CType(0!,Single)
            Me.columnC18.DefaultValue = CType(0!,Single)
            Me.columnC19.DefaultValue = CType(0!,Single)
            Me.columnC20.DefaultValue = CType(0!,Single)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New ValuesRow(builder)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(ValuesRow)
        End Function
    End Class
    
    Partial Public Class MinDataTable
        Inherits Global.System.Data.TypedTableBase(Of MinRow)
        
        Private columnC1 As Global.System.Data.DataColumn
        
        Private columnC2 As Global.System.Data.DataColumn
        
        Private columnC3 As Global.System.Data.DataColumn
        
        Private columnC4 As Global.System.Data.DataColumn
        
        Private columnC5 As Global.System.Data.DataColumn
        
        Private columnC6 As Global.System.Data.DataColumn
        
        Private columnC7 As Global.System.Data.DataColumn
        
        Private columnC8 As Global.System.Data.DataColumn
        
        Private columnC9 As Global.System.Data.DataColumn
        
        Private columnC10 As Global.System.Data.DataColumn
        
        Private columnC11 As Global.System.Data.DataColumn
        
        Private columnC12 As Global.System.Data.DataColumn
        
        Private columnC13 As Global.System.Data.DataColumn
        
        Private columnC14 As Global.System.Data.DataColumn
        
        Private columnC15 As Global.System.Data.DataColumn
        
        Private columnC16 As Global.System.Data.DataColumn
        
        Private columnC17 As Global.System.Data.DataColumn
        
        Private columnC18 As Global.System.Data.DataColumn
        
        Private columnC19 As Global.System.Data.DataColumn
        
        Private columnC20 As Global.System.Data.DataColumn
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Sub New()
            MyBase.New
            Me.TableName = "Min"
            Me.BeginInit
            Me.InitClass
            Me.EndInit
        End Sub
        
        Public ReadOnly Property C1Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnC1
            End Get
        End Property
        
        Public ReadOnly Property C2Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnC2
            End Get
        End Property
        
        Public ReadOnly Property C3Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnC3
            End Get
        End Property
        
        Public ReadOnly Property C4Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnC4
            End Get
        End Property
        
        Public ReadOnly Property C5Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnC5
            End Get
        End Property
        
        Public ReadOnly Property C6Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnC6
            End Get
        End Property
        
        Public ReadOnly Property C7Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnC7
            End Get
        End Property
        
        Public ReadOnly Property C8Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnC8
            End Get
        End Property
        
        Public ReadOnly Property C9Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnC9
            End Get
        End Property
        
        Public ReadOnly Property C10Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnC10
            End Get
        End Property
        
        Public ReadOnly Property C11Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnC11
            End Get
        End Property
        
        Public ReadOnly Property C12Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnC12
            End Get
        End Property
        
        Public ReadOnly Property C13Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnC13
            End Get
        End Property
        
        Public ReadOnly Property C14Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnC14
            End Get
        End Property
        
        Public ReadOnly Property C15Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnC15
            End Get
        End Property
        
        Public ReadOnly Property C16Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnC16
            End Get
        End Property
        
        Public ReadOnly Property C17Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnC17
            End Get
        End Property
        
        Public ReadOnly Property C18Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnC18
            End Get
        End Property
        
        Public ReadOnly Property C19Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnC19
            End Get
        End Property
        
        Public ReadOnly Property C20Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnC20
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Private Sub InitClass()
            Me.columnC1 = New Global.System.Data.DataColumn("C1", GetType(Single), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnC1)
            Me.columnC2 = New Global.System.Data.DataColumn("C2", GetType(Single), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnC2)
            Me.columnC3 = New Global.System.Data.DataColumn("C3", GetType(Single), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnC3)
            Me.columnC4 = New Global.System.Data.DataColumn("C4", GetType(Single), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnC4)
            Me.columnC5 = New Global.System.Data.DataColumn("C5", GetType(Single), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnC5)
            Me.columnC6 = New Global.System.Data.DataColumn("C6", GetType(Single), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnC6)
            Me.columnC7 = New Global.System.Data.DataColumn("C7", GetType(Single), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnC7)
            Me.columnC8 = New Global.System.Data.DataColumn("C8", GetType(Single), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnC8)
            Me.columnC9 = New Global.System.Data.DataColumn("C9", GetType(Single), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnC9)
            Me.columnC10 = New Global.System.Data.DataColumn("C10", GetType(Single), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnC10)
            Me.columnC11 = New Global.System.Data.DataColumn("C11", GetType(Single), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnC11)
            Me.columnC12 = New Global.System.Data.DataColumn("C12", GetType(Single), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnC12)
            Me.columnC13 = New Global.System.Data.DataColumn("C13", GetType(Single), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnC13)
            Me.columnC14 = New Global.System.Data.DataColumn("C14", GetType(Single), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnC14)
            Me.columnC15 = New Global.System.Data.DataColumn("C15", GetType(Single), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnC15)
            Me.columnC16 = New Global.System.Data.DataColumn("C16", GetType(Single), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnC16)
            Me.columnC17 = New Global.System.Data.DataColumn("C17", GetType(Single), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnC17)
            Me.columnC18 = New Global.System.Data.DataColumn("C18", GetType(Single), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnC18)
            Me.columnC19 = New Global.System.Data.DataColumn("C19", GetType(Single), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnC19)
            Me.columnC20 = New Global.System.Data.DataColumn("C20", GetType(Single), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnC20)
            Me.columnC1.DefaultValue = CType(0!,Single)
            Me.columnC2.DefaultValue = CType(0!,Single)
            Me.columnC3.DefaultValue = CType(0!,Single)
            Me.columnC4.DefaultValue = CType(0!,Single)
            Me.columnC5.DefaultValue = CType(0!,Single)
            Me.columnC6.DefaultValue = CType(0!,Single)
            Me.columnC7.DefaultValue = CType(0!,Single)
            Me.columnC8.DefaultValue = CType(0!,Single)
            Me.columnC9.DefaultValue = CType(0!,Single)
            Me.columnC10.DefaultValue = CType(0!,Single)
            Me.columnC11.DefaultValue = CType(0!,Single)
            Me.columnC12.DefaultValue = CType(0!,Single)
            Me.columnC13.DefaultValue = CType(0!,Single)
            Me.columnC14.DefaultValue = CType(0!,Single)
            Me.columnC15.DefaultValue = CType(0!,Single)
            Me.columnC16.DefaultValue = CType(0!,Single)
            Me.columnC17.DefaultValue = CType(0!,Single)
            Me.columnC18.DefaultValue = CType(0!,Single)
            Me.columnC19.DefaultValue = CType(0!,Single)
            Me.columnC20.DefaultValue = CType(0!,Single)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New MinRow(builder)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(MinRow)
        End Function
    End Class
    
    Partial Public Class MaxDataTable
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Sub New()
            MyBase.New
            Me.TableName = "Max"
            Me.BeginInit
            Me.InitClass
            Me.EndInit
        End Sub
        
        Public ReadOnly Property C1Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnC1
            End Get
        End Property
        
        Public ReadOnly Property C2Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnC2
            End Get
        End Property
        
        Public ReadOnly Property C3Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnC3
            End Get
        End Property
        
        Public ReadOnly Property C4Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnC4
            End Get
        End Property
        
        Public ReadOnly Property C5Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnC5
            End Get
        End Property
        
        Public ReadOnly Property C6Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnC6
            End Get
        End Property
        
        Public ReadOnly Property C7Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnC7
            End Get
        End Property
        
        Public ReadOnly Property C8Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnC8
            End Get
        End Property
        
        Public ReadOnly Property C9Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnC9
            End Get
        End Property
        
        Public ReadOnly Property C10Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnC10
            End Get
        End Property
        
        Public ReadOnly Property C11Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnC11
            End Get
        End Property
        
        Public ReadOnly Property C12Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnC12
            End Get
        End Property
        
        Public ReadOnly Property C13Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnC13
            End Get
        End Property
        
        Public ReadOnly Property C14Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnC14
            End Get
        End Property
        
        Public ReadOnly Property C15Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnC15
            End Get
        End Property
        
        Public ReadOnly Property C16Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnC16
            End Get
        End Property
        
        Public ReadOnly Property C17Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnC17
            End Get
        End Property
        
        Public ReadOnly Property C18Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnC18
            End Get
        End Property
        
        Public ReadOnly Property C19Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnC19
            End Get
        End Property
        
        Public ReadOnly Property C20Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnC20
            End Get
        End Property
    End Class
    
    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    Partial Public Class ValuesRow
        Inherits Global.System.Data.DataRow
        
        Private tableValues As ValuesDataTable
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tableValues = CType(Me.Table,ValuesDataTable)
        End Sub
        
        Public Property C1() As Single
            Get
                Return CType(Me(Me.tableValues.C1Column),Single)
            End Get
            Set
                Me(Me.tableValues.C1Column) = value
            End Set
        End Property
        
        Public Property C2() As Single
            Get
                Return CType(Me(Me.tableValues.C2Column),Single)
            End Get
            Set
                Me(Me.tableValues.C2Column) = value
            End Set
        End Property
        
        Public Property C3() As Single
            Get
                Return CType(Me(Me.tableValues.C3Column),Single)
            End Get
            Set
                Me(Me.tableValues.C3Column) = value
            End Set
        End Property
        
        Public Property C4() As Single
            Get
                Return CType(Me(Me.tableValues.C4Column),Single)
            End Get
            Set
                Me(Me.tableValues.C4Column) = value
            End Set
        End Property
        
        Public Property C5() As Single
            Get
                Return CType(Me(Me.tableValues.C5Column),Single)
            End Get
            Set
                Me(Me.tableValues.C5Column) = value
            End Set
        End Property
        
        Public Property C6() As Single
            Get
                Return CType(Me(Me.tableValues.C6Column),Single)
            End Get
            Set
                Me(Me.tableValues.C6Column) = value
            End Set
        End Property
        
        Public Property C7() As Single
            Get
                Return CType(Me(Me.tableValues.C7Column),Single)
            End Get
            Set
                Me(Me.tableValues.C7Column) = value
            End Set
        End Property
        
        Public Property C8() As Single
            Get
                Return CType(Me(Me.tableValues.C8Column),Single)
            End Get
            Set
                Me(Me.tableValues.C8Column) = value
            End Set
        End Property
        
        Public Property C9() As Single
            Get
                Return CType(Me(Me.tableValues.C9Column),Single)
            End Get
            Set
                Me(Me.tableValues.C9Column) = value
            End Set
        End Property
        
        Public Property C10() As Single
            Get
                Return CType(Me(Me.tableValues.C10Column),Single)
            End Get
            Set
                Me(Me.tableValues.C10Column) = value
            End Set
        End Property
        
        Public Property C11() As Single
            Get
                Return CType(Me(Me.tableValues.C11Column),Single)
            End Get
            Set
                Me(Me.tableValues.C11Column) = value
            End Set
        End Property
        
        Public Property C12() As Single
            Get
                Return CType(Me(Me.tableValues.C12Column),Single)
            End Get
            Set
                Me(Me.tableValues.C12Column) = value
            End Set
        End Property
        
        Public Property C13() As Single
            Get
                Return CType(Me(Me.tableValues.C13Column),Single)
            End Get
            Set
                Me(Me.tableValues.C13Column) = value
            End Set
        End Property
        
        Public Property C14() As Single
            Get
                Return CType(Me(Me.tableValues.C14Column),Single)
            End Get
            Set
                Me(Me.tableValues.C14Column) = value
            End Set
        End Property
        
        Public Property C15() As Single
            Get
                Return CType(Me(Me.tableValues.C15Column),Single)
            End Get
            Set
                Me(Me.tableValues.C15Column) = value
            End Set
        End Property
        
        Public Property C16() As Single
            Get
                Return CType(Me(Me.tableValues.C16Column),Single)
            End Get
            Set
                Me(Me.tableValues.C16Column) = value
            End Set
        End Property
        
        Public Property C17() As Single
            Get
                Return CType(Me(Me.tableValues.C17Column),Single)
            End Get
            Set
                Me(Me.tableValues.C17Column) = value
            End Set
        End Property
        
        Public Property C18() As Single
            Get
                Return CType(Me(Me.tableValues.C18Column),Single)
            End Get
            Set
                Me(Me.tableValues.C18Column) = value
            End Set
        End Property
        
        Public Property C19() As Single
            Get
                Return CType(Me(Me.tableValues.C19Column),Single)
            End Get
            Set
                Me(Me.tableValues.C19Column) = value
            End Set
        End Property
        
        Public Property C20() As Single
            Get
                Return CType(Me(Me.tableValues.C20Column),Single)
            End Get
            Set
                Me(Me.tableValues.C20Column) = value
            End Set
        End Property
    End Class
    
    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    Partial Public Class MinRow
        Inherits Global.System.Data.DataRow
        
        Private tableMin As MinDataTable
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tableMin = CType(Me.Table,MinDataTable)
        End Sub
        
        Public Property C1() As Single
            Get
                Return CType(Me(Me.tableMin.C1Column),Single)
            End Get
            Set
                Me(Me.tableMin.C1Column) = value
            End Set
        End Property
        
        Public Property C2() As Single
            Get
                Return CType(Me(Me.tableMin.C2Column),Single)
            End Get
            Set
                Me(Me.tableMin.C2Column) = value
            End Set
        End Property
        
        Public Property C3() As Single
            Get
                Return CType(Me(Me.tableMin.C3Column),Single)
            End Get
            Set
                Me(Me.tableMin.C3Column) = value
            End Set
        End Property
        
        Public Property C4() As Single
            Get
                Return CType(Me(Me.tableMin.C4Column),Single)
            End Get
            Set
                Me(Me.tableMin.C4Column) = value
            End Set
        End Property
        
        Public Property C5() As Single
            Get
                Return CType(Me(Me.tableMin.C5Column),Single)
            End Get
            Set
                Me(Me.tableMin.C5Column) = value
            End Set
        End Property
        
        Public Property C6() As Single
            Get
                Return CType(Me(Me.tableMin.C6Column),Single)
            End Get
            Set
                Me(Me.tableMin.C6Column) = value
            End Set
        End Property
        
        Public Property C7() As Single
            Get
                Return CType(Me(Me.tableMin.C7Column),Single)
            End Get
            Set
                Me(Me.tableMin.C7Column) = value
            End Set
        End Property
        
        Public Property C8() As Single
            Get
                Return CType(Me(Me.tableMin.C8Column),Single)
            End Get
            Set
                Me(Me.tableMin.C8Column) = value
            End Set
        End Property
        
        Public Property C9() As Single
            Get
                Return CType(Me(Me.tableMin.C9Column),Single)
            End Get
            Set
                Me(Me.tableMin.C9Column) = value
            End Set
        End Property
        
        Public Property C10() As Single
            Get
                Return CType(Me(Me.tableMin.C10Column),Single)
            End Get
            Set
                Me(Me.tableMin.C10Column) = value
            End Set
        End Property
        
        Public Property C11() As Single
            Get
                Return CType(Me(Me.tableMin.C11Column),Single)
            End Get
            Set
                Me(Me.tableMin.C11Column) = value
            End Set
        End Property
        
        Public Property C12() As Single
            Get
                Return CType(Me(Me.tableMin.C12Column),Single)
            End Get
            Set
                Me(Me.tableMin.C12Column) = value
            End Set
        End Property
        
        Public Property C13() As Single
            Get
                Return CType(Me(Me.tableMin.C13Column),Single)
            End Get
            Set
                Me(Me.tableMin.C13Column) = value
            End Set
        End Property
        
        Public Property C14() As Single
            Get
                Return CType(Me(Me.tableMin.C14Column),Single)
            End Get
            Set
                Me(Me.tableMin.C14Column) = value
            End Set
        End Property
        
        Public Property C15() As Single
            Get
                Return CType(Me(Me.tableMin.C15Column),Single)
            End Get
            Set
                Me(Me.tableMin.C15Column) = value
            End Set
        End Property
        
        Public Property C16() As Single
            Get
                Return CType(Me(Me.tableMin.C16Column),Single)
            End Get
            Set
                Me(Me.tableMin.C16Column) = value
            End Set
        End Property
        
        Public Property C17() As Single
            Get
                Return CType(Me(Me.tableMin.C17Column),Single)
            End Get
            Set
                Me(Me.tableMin.C17Column) = value
            End Set
        End Property
        
        Public Property C18() As Single
            Get
                Return CType(Me(Me.tableMin.C18Column),Single)
            End Get
            Set
                Me(Me.tableMin.C18Column) = value
            End Set
        End Property
        
        Public Property C19() As Single
            Get
                Return CType(Me(Me.tableMin.C19Column),Single)
            End Get
            Set
                Me(Me.tableMin.C19Column) = value
            End Set
        End Property
        
        Public Property C20() As Single
            Get
                Return CType(Me(Me.tableMin.C20Column),Single)
            End Get
            Set
                Me(Me.tableMin.C20Column) = value
            End Set
        End Property
    End Class
    
    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    Partial Public Class MaxRow
        Inherits Global.System.Data.DataRow
        
        Private tableMax As MaxDataTable
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tableMax = CType(Me.Table,MaxDataTable)
        End Sub
        
        Public Property C1() As Single
            Get
                Return CType(Me(Me.tableMax.C1Column),Single)
            End Get
            Set
                Me(Me.tableMax.C1Column) = value
            End Set
        End Property
        
        Public Property C2() As Single
            Get
                Return CType(Me(Me.tableMax.C2Column),Single)
            End Get
            Set
                Me(Me.tableMax.C2Column) = value
            End Set
        End Property
        
        Public Property C3() As Single
            Get
                Return CType(Me(Me.tableMax.C3Column),Single)
            End Get
            Set
                Me(Me.tableMax.C3Column) = value
            End Set
        End Property
        
        Public Property C4() As Single
            Get
                Return CType(Me(Me.tableMax.C4Column),Single)
            End Get
            Set
                Me(Me.tableMax.C4Column) = value
            End Set
        End Property
        
        Public Property C5() As Single
            Get
                Return CType(Me(Me.tableMax.C5Column),Single)
            End Get
            Set
                Me(Me.tableMax.C5Column) = value
            End Set
        End Property
        
        Public Property C6() As Single
            Get
                Return CType(Me(Me.tableMax.C6Column),Single)
            End Get
            Set
                Me(Me.tableMax.C6Column) = value
            End Set
        End Property
        
        Public Property C7() As Single
            Get
                Return CType(Me(Me.tableMax.C7Column),Single)
            End Get
            Set
                Me(Me.tableMax.C7Column) = value
            End Set
        End Property
        
        Public Property C8() As Single
            Get
                Return CType(Me(Me.tableMax.C8Column),Single)
            End Get
            Set
                Me(Me.tableMax.C8Column) = value
            End Set
        End Property
        
        Public Property C9() As Single
            Get
                Return CType(Me(Me.tableMax.C9Column),Single)
            End Get
            Set
                Me(Me.tableMax.C9Column) = value
            End Set
        End Property
        
        Public Property C10() As Single
            Get
                Return CType(Me(Me.tableMax.C10Column),Single)
            End Get
            Set
                Me(Me.tableMax.C10Column) = value
            End Set
        End Property
        
        Public Property C11() As Single
            Get
                Return CType(Me(Me.tableMax.C11Column),Single)
            End Get
            Set
                Me(Me.tableMax.C11Column) = value
            End Set
        End Property
        
        Public Property C12() As Single
            Get
                Return CType(Me(Me.tableMax.C12Column),Single)
            End Get
            Set
                Me(Me.tableMax.C12Column) = value
            End Set
        End Property
        
        Public Property C13() As Single
            Get
                Return CType(Me(Me.tableMax.C13Column),Single)
            End Get
            Set
                Me(Me.tableMax.C13Column) = value
            End Set
        End Property
        
        Public Property C14() As Single
            Get
                Return CType(Me(Me.tableMax.C14Column),Single)
            End Get
            Set
                Me(Me.tableMax.C14Column) = value
            End Set
        End Property
        
        Public Property C15() As Single
            Get
                Return CType(Me(Me.tableMax.C15Column),Single)
            End Get
            Set
                Me(Me.tableMax.C15Column) = value
            End Set
        End Property
        
        Public Property C16() As Single
            Get
                Return CType(Me(Me.tableMax.C16Column),Single)
            End Get
            Set
                Me(Me.tableMax.C16Column) = value
            End Set
        End Property
        
        Public Property C17() As Single
            Get
                Return CType(Me(Me.tableMax.C17Column),Single)
            End Get
            Set
                Me(Me.tableMax.C17Column) = value
            End Set
        End Property
        
        Public Property C18() As Single
            Get
                Return CType(Me(Me.tableMax.C18Column),Single)
            End Get
            Set
                Me(Me.tableMax.C18Column) = value
            End Set
        End Property
        
        Public Property C19() As Single
            Get
                Return CType(Me(Me.tableMax.C19Column),Single)
            End Get
            Set
                Me(Me.tableMax.C19Column) = value
            End Set
        End Property
        
        Public Property C20() As Single
            Get
                Return CType(Me(Me.tableMax.C20Column),Single)
            End Get
            Set
                Me(Me.tableMax.C20Column) = value
            End Set
        End Property
    End Class
    
    '''<summary>
    '''Row event argument class
    '''</summary>
    Public Class MaxRowChangeEvent
        Inherits Global.System.EventArgs
        
        Private eventRow As MaxRow
        
        Private eventAction As Global.System.Data.DataRowAction
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Sub New(ByVal row As MaxRow, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New
            Me.eventRow = row
            Me.eventAction = action
        End Sub
    End Class
End Class
