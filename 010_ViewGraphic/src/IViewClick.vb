Public Interface IViewClickObject
    Property ID As String
    Property Enabled As Boolean
    Sub AddClickList(ID As String)
    ''' <summary>
    ''' Returns a Boolean for the given mouse event, so a caller can test a click against this
    ''' object.
    ''' </summary>
    Function CheckClick(e As MouseEventArgs) As Boolean
    Sub ShowMouseHover(ByVal objG As Drawing.Graphics)
End Interface

Public Interface IViewClickHandle
    Sub DoHandle(ID As String)
End Interface

Public Interface IViewClickEdit
    ''' <summary>
    ''' Min and Max are Double limits, passed with a NumEdit.RangeValue alongside the caption and
    ''' text.
    ''' </summary>
    Sub DoEdit(Caption As String, Text As String, Min As Double, Max As Double, RangeOfValue As SellaVia.Windows.NumEdit.RangeValue)
    Event ValidatedEdit(sender As Object, e As ViewClickEventArgs)
    Sub CancelEdit()
End Interface
