Namespace Data
    ''' <summary>
    ''' The project data: three lines of the construction project (BP), the project number and the
    ''' two address lines of the designer. PageFrame prints them in the page header and footer.
    ''' </summary>
    <Serializable>
    Public Class StructureProject
        Inherits DataElement
        Implements IStructureProject

        Private _BP() As String = {"", "", ""}
        Private _Adr() As String = {"", ""}
        Private _PrNr As String = String.Empty

        Public Property BP(ByVal Index As Integer) As String Implements IStructureProject.BP
            Get
                Return _BP(Index)
            End Get
            Set(value As String)
                _BP(Index) = value
            End Set
        End Property

        Public Property Adr(ByVal Index As Integer) As String Implements IStructureProject.Adr
            Get
                Return _Adr(Index)
            End Get
            Set(value As String)
                _Adr(Index) = value
            End Set
        End Property

        Public Property PrNr As String Implements IStructureProject.PrNr
            Get
                Return _PrNr
            End Get
            Set(value As String)
                _PrNr = value
            End Set
        End Property

        Public Sub Clear()
            _BP = New String() {"", "", ""}
            _Adr = New String() {"", ""}
            _PrNr = String.Empty
        End Sub
    End Class
End Namespace
