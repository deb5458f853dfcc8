''' <summary>
''' Event data for a view click, carrying a string value and a cancel flag that starts as False.
''' </summary>
Public Class ViewClickEventArgs
    Inherits EventArgs

    Public Property Cancel As Boolean

    Public Sub New()
        Cancel = False
    End Sub

    Public Property Value As String

End Class
