''' <summary>
''' Stores an area shape's fill colour unconverted and passes it through Viewport.ConvertColor on
''' every read; subclasses read GetFillColor, which also applies fax mode.
''' </summary>
<Serializable()> Public MustInherit Class vp_AreaBasis : Inherits vp_LineBase
    Private mFillColor As Color = Color.Transparent

    Public Property FillColor() As Color
        Get
            Return Viewport.ConvertColor(mFillColor)
        End Get
        Set(ByVal value As Color)
            ' Kept raw, so a later change in Viewport's conversion affects subsequent reads.
            mFillColor = value
        End Set
    End Property

    ''' <summary>
    ''' Unlike FillColor, this getter honours fax mode.
    ''' </summary>
    Protected ReadOnly Property GetFillColor() As Color
        Get
            ' OptimizedForFax always fills white, whatever FillColor holds; both getters need a
            ' Viewport.
            If Viewport.OptimizedForFax Then
                Return Color.White
            Else
                Return Viewport.ConvertColor(mFillColor)
            End If
        End Get
    End Property

    Public Sub New()
    End Sub

End Class
