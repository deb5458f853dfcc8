''' <summary>
''' Dialog whose only action closes it on OK; its SetLanguage applies no texts.
''' </summary>
Public Class frmContact
    Inherits Form

    Public Sub New()
        InitializeComponent()
        SetLanguage()
    End Sub

    Private Sub SetLanguage()
    End Sub

    Private Sub OkBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OkBtn.Click
        Me.Close()
    End Sub
End Class
