Namespace Data
    ''' <summary>
    ''' One position of the project. The program's position class overrides GetXMLValues and
    ''' SetXMLValues to store its own values in the project file.
    ''' </summary>
    ''' <summary>
    ''' The state a position shows in the WPF explorer's icons when ShowStatusInIcon is set.
    ''' </summary>
    Public Enum EPositionStatus
        OK
        Failed
    End Enum

    <Serializable>
    Public Class StructurePosition
        Inherits StructureElement

        Private _Status As EPositionStatus = EPositionStatus.OK

        Public Property Status As EPositionStatus
            Get
                Return _Status
            End Get
            Set(value As EPositionStatus)
                _Status = value
            End Set
        End Property

        ''' <summary>
        ''' The position name, shown as the text of the tree node.
        ''' </summary>
        Public Property Position As String
            Get
                Return Text
            End Get
            Set(value As String)
                Text = value
            End Set
        End Property

        ''' <summary>
        ''' The content of the position node, a fragment without a root element.
        ''' </summary>
        Public Overridable Function GetXMLValues() As String
            Return "<Position value=""" & Security.SecurityElement.Escape(Position) & """ />"
        End Function

        Public Overridable Sub SetXMLValues(ByVal xmlNode As System.Xml.XmlNode)
            Position = DataElement.GetAttributes(xmlNode.SelectSingleNode("Position"), "value", "Pos")
        End Sub
    End Class
End Namespace
