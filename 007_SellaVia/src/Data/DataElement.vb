Imports System.Xml

Namespace Data
    ''' <summary>
    ''' Base of everything the project explorer shows: the project, the components and the
    ''' positions. Text is the name in the tree.
    ''' </summary>
    <Serializable>
    Public MustInherit Class DataElement
        Private _Text As String = String.Empty

        Public Property Text As String
            Get
                Return _Text
            End Get
            Set(value As String)
                _Text = value
            End Set
        End Property

        ''' <summary>
        ''' Reads one attribute of a node of the project file. A missing node or attribute gives
        ''' the default, as text.
        ''' </summary>
        Public Shared Function GetAttributes(ByVal Node As XmlNode, ByVal Attribute As String, ByVal DefaultValue As Object) As String
            If Node IsNot Nothing AndAlso Node.Attributes IsNot Nothing AndAlso Node.Attributes(Attribute) IsNot Nothing Then
                Return Node.Attributes(Attribute).Value
            End If
            Return Convert.ToString(DefaultValue)
        End Function
    End Class
End Namespace
