' Inspects window messages before dispatch and raises KeyDown only when F5 is pressed; the
' function returns the default False, so no message is consumed.
Imports System.Windows.Forms

Public Class MessageFilter
    Implements IMessageFilter

    Private Const WM_KEYDOWN As Integer = &H100

    Public Event KeyDown(sender As Object, e As KeyEventArgs)

    Public Function PreFilterMessage(ByRef m As Message) As Boolean Implements IMessageFilter.PreFilterMessage
        If m.Msg = WM_KEYDOWN Then
            Dim KeyInput As Integer = m.WParam.ToInt32
            If KeyInput = Keys.F5 Then RaiseEvent KeyDown(Me, New KeyEventArgs(Keys.F5))
        End If
    End Function
End Class
