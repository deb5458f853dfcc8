Namespace Data
    ''' <summary>
    ''' A form that shows the selected element of a StructureData. Changing runs before the
    ''' selection moves (the form writes its edits back), Changed after it (the form shows the new
    ''' element).
    ''' </summary>
    Public Interface IDataSelectedElementHandling
        Sub DataSelectedElementChanging(ByVal sender As Object, ByVal e As EventArgs)
        Sub DataSelectedElementChanged(ByVal sender As Object, ByVal e As EventArgs)
    End Interface
End Namespace
