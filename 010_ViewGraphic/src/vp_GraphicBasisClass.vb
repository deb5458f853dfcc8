''' <summary>
''' Abstract view element whose constructor stores the given viewport.
''' </summary>
<Serializable()> _
Public MustInherit Class vp_GraphicBasisClass
    Inherits vp_ViewBase

    Sub New(ByRef _Viewport As vp_Viewport)
        MyBase.New()
        Me.Viewport = _Viewport
    End Sub

End Class
