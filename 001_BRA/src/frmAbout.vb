Imports SellaVia

''' <summary>
''' Shows the product name and version with the company, copyright and web address of the
''' language section "General".
''' </summary>
Public Class frmAbout
    Inherits Form

    Public Sub New()
        InitializeComponent()
        SetLanguage()
    End Sub

    Private Sub SetLanguage()
        Dim lang As New SellaVia.Language
        lang.Load("General")
        lblProduct.Text = [Global].ProductName()
        lblFirma.Text = lang.GetString("Firma")
        lblCopyright.Text = lang.GetString("Copyright")
        lnkWeb.Text = lang.GetString("Web")
        OkBtn.Text = lang.GetString("OK")
        lang.Clear()
    End Sub

    Private Sub lnkWeb_LinkClicked(ByVal sender As Object, ByVal e As LinkLabelLinkClickedEventArgs) Handles lnkWeb.LinkClicked
        System.Diagnostics.Process.Start(lnkWeb.Text)
    End Sub

End Class
