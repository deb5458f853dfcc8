''' <summary>
''' Holds vp_ViewBase elements in a serializable, index-addressed list. Clearing disposes every
''' element before it empties the list. Removal ignores an out-of-range index because the exception
''' is caught and dropped. Sorting reorders the inner list through a supplied comparer.
''' </summary>
<Serializable()> _
Public Class GraphicCollection
    Inherits CollectionBase

    Default Public ReadOnly Property Item(ByVal index As Integer) As vp_ViewBase
        Get
            Return List(index)
        End Get
    End Property

    Public Sub ClearList()

        For i As Integer = 0 To Me.Count - 1
            Me.Item(i).Dispose()
        Next
        Me.Clear()

    End Sub

    Public Sub Add(ByVal objViewBase As vp_ViewBase)
        Me.List.Add(objViewBase)
    End Sub
    Public Sub Remove(ByVal Index As Integer)

        Try
            Me.List.RemoveAt(Index)
        Catch

        End Try

    End Sub
    Public Sub Sort(ByVal comparer As IComparer)
        Me.InnerList.Sort(comparer)
    End Sub

End Class
