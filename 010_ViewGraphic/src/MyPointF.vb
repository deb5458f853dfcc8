''' <summary>
''' A point whose X and Y can be set through a property result (PointF is a structure and
''' cannot): the viewport's Min, Max and Margin.
''' </summary>
Public Class MyPointF
    Public X As Single
    Public Y As Single
End Class
