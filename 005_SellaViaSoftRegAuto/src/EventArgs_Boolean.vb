''' <summary>
''' Wraps a single Boolean as EventArgs so events can pass a flag that handlers may read or
''' overwrite.
''' </summary>
Public Class EventArgs_Boolean
    Inherits EventArgs

    Private _Bool As Boolean
    Public Sub New(Bool As Boolean)
        Me._Bool = Bool
    End Sub

    Public Property BooleanValue() As Boolean
        Get
            Return _Bool
        End Get
        Set(value As Boolean)
            _Bool = value
        End Set
    End Property
End Class
