Imports System.Runtime.Serialization

Namespace Data
    ''' <summary>
    ''' A component: a named group of positions and components.
    ''' </summary>
    <Serializable>
    Public Class StructureComponent
        Inherits StructureElement

        Private _Comment As String = String.Empty
        Private _List As New List(Of StructureElement)
        ''' <summary>
        ''' Shared, so it is neither saved nor cloned.
        ''' </summary>
        Private Shared _SpecificationForNewPosition As StructurePosition

        Public Property Comment As String
            Get
                Return _Comment
            End Get
            Set(value As String)
                _Comment = value
            End Set
        End Property

        Public ReadOnly Property List As List(Of StructureElement)
            Get
                Return _List
            End Get
        End Property

        ''' <summary>
        ''' The position a new position is copied from (the input form's current element).
        ''' </summary>
        Public Shared Property SpecificationForNewPosition As StructurePosition
            Get
                Return _SpecificationForNewPosition
            End Get
            Set(value As StructurePosition)
                _SpecificationForNewPosition = value
            End Set
        End Property

        Public Sub Add(ByVal Element As StructureElement)
            Insert(_List.Count, Element)
        End Sub

        Public Sub Insert(ByVal Index As Integer, ByVal Element As StructureElement)
            Element.Parent = Me
            _List.Insert(Index, Element)
        End Sub

        Public Sub Remove(ByVal Element As StructureElement)
            _List.Remove(Element)
            Element.Parent = Nothing
        End Sub

        Public Function AddComponent(Optional ByVal Text As String = "Component") As StructureComponent
            Dim Comp As New StructureComponent
            Comp.Text = Text
            Return AddComponent(Comp, True)
        End Function

        ''' <summary>
        ''' Adds Component (a copy from the clipboard); with UseFreeText a taken name gets a number.
        ''' </summary>
        Public Function AddComponent(ByVal Component As StructureComponent, ByVal UseFreeText As Boolean) As StructureComponent
            If UseFreeText Then Component.Text = GetFreeText(Component.Text)
            Add(Component)
            Return Component
        End Function

        ''' <summary>
        ''' Adds a copy of SpecificationForNewPosition; Nothing while there is none. A taken name
        ''' gets " (2)", " (3)", ...
        ''' </summary>
        Public Function AddPosition() As StructurePosition
            If _SpecificationForNewPosition Is Nothing Then Return Nothing
            Return AddPosition(CType(_SpecificationForNewPosition.Clone, StructurePosition), True)
        End Function

        Public Function AddPosition(ByVal Position As StructurePosition, ByVal UseFreeText As Boolean) As StructurePosition
            If UseFreeText Then Position.Text = GetFreeText(Position.Text)
            Add(Position)
            Return Position
        End Function

        Private Function GetFreeText(ByVal Text As String) As String
            Dim Result As String = Text
            Dim n As Integer = 1
            While _List.Exists(Function(el) el.Text = Result)
                n += 1
                Result = String.Format("{0} ({1})", Text, n)
            End While
            Return Result
        End Function

        <OnDeserialized>
        Private Sub OnDeserialized(ByVal context As StreamingContext)
            For Each el As StructureElement In _List
                el.Parent = Me
            Next
        End Sub
    End Class
End Namespace
