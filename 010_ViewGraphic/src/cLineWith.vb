''' <summary>
''' Holds a screen line width (default 1) and a printer line width (default 0.2); vp_LineBase
''' chooses between them depending on whether the viewport is printing.
''' </summary>
<Serializable()> Public Class cLineWith
    Private _Screen As Single = 1
    Private _Printer As Single = 0.2

    Public Property Screen() As Single
        Get
            Return _Screen
        End Get
        Set(ByVal value As Single)
            _Screen = value
        End Set
    End Property

    Public Property Printer() As Single
        Get
            Return _Printer
        End Get
        Set(ByVal value As Single)
            _Printer = value
        End Set
    End Property

End Class
