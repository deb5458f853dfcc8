Imports System.IO
Imports System.Runtime.Serialization.Formatters.Binary

Namespace Data
    ''' <summary>
    ''' An element of the component tree: a component or a position.
    ''' </summary>
    <Serializable>
    Public MustInherit Class StructureElement
        Inherits DataElement

        ''' <summary>
        ''' Not serialized, so a clone does not drag the whole tree along. StructureComponent sets
        ''' it again for the children of a cloned component.
        ''' </summary>
        <NonSerialized>
        Private _Parent As StructureComponent

        Public Property Parent As StructureComponent
            Get
                Return _Parent
            End Get
            Friend Set(value As StructureComponent)
                _Parent = value
            End Set
        End Property

        ''' <summary>
        ''' Deep copy through the BinaryFormatter; the clone has no parent.
        ''' </summary>
        Public Function Clone() As StructureElement
            Using ms As New MemoryStream
                Dim bf As New BinaryFormatter
                bf.Serialize(ms, Me)
                ms.Seek(0, SeekOrigin.Begin)
                Return DirectCast(bf.Deserialize(ms), StructureElement)
            End Using
        End Function
    End Class
End Namespace
