Option Explicit On
#If CONFIG = "Debug" Then
Option Strict On
#Else
Option Strict Off
#End If

''' <summary>
''' Shows the program's log file read-only.
''' </summary>
Public Class frmLog
    Inherits System.Windows.Forms.Form

    Friend ReadOnly txtLog As New TextBox

    Public Sub New()
        ClientSize = New Size(600, 400)
        StartPosition = FormStartPosition.CenterParent
        txtLog.Multiline = True
        txtLog.ReadOnly = True
        txtLog.ScrollBars = ScrollBars.Both
        txtLog.WordWrap = False
        txtLog.Dock = DockStyle.Fill
        txtLog.Font = New Font(FontFamily.GenericMonospace, 9.0!)
        Controls.Add(txtLog)
    End Sub

    ''' <summary>
    ''' Loads the file into the window and shows it; a missing file shows its path and the error.
    ''' </summary>
    Public Sub Display(ByVal path As String)
        Text = IO.Path.GetFileName(path)
        Try
            txtLog.Text = IO.File.ReadAllText(path)
        Catch ex As System.Exception
            txtLog.Text = path & vbCrLf & ex.Message
        End Try
        txtLog.SelectionStart = txtLog.TextLength
        ShowDialog()
    End Sub
End Class
