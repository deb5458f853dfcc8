' Opens the user's mail program by handing a mailto link to the shell. The shorter Start overloads
' fill the missing subject and body with empty strings and call the full one. A Win32Exception
' from the shell, such as when no program handles mailto, leads to a message built from resource
' strings. Any other failure shows its own message.
Option Explicit On
#If CONFIG = "Debug" Then
Option Strict On
#Else
Option Strict Off
#End If

Imports System.Windows.Forms

Public Class EMail
    Public Sub New()

    End Sub

    ''' <summary>
    ''' Joins three resource lines with line breaks under a title that includes the product name. A
    ''' failure of the message box itself is swallowed.
    ''' </summary>
    Private Shared Sub Msg_NoEmailClient()
        Dim NL As String = System.Environment.NewLine
        Dim sTemp1 As String = My.Resources.Msg_NoEmailClient_1
        Dim sTemp2 As String = My.Resources.Msg_NoEmailClient_2
        Dim sTemp3 As String = My.Resources.Msg_NoEmailClient_3
        Dim sTitle As String = String.Format(My.Resources.Msg_NoEmailClient_0, Application.ProductName)

        Try
            MessageBox.Show(String.Format("{1}{0}{2}{0}{3}", NL, sTemp1, sTemp2, sTemp3), sTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Catch ex As Exception
            '--- Prevent a MessageBox error from crashing application
            '--- (Possible Thread Error -- Not sure)
            '--- http://msdn.microsoft.com/en-us/library/system.windows.forms.messagebox.aspx
            If Diagnostics.Debugger.IsAttached() Then
                '--- Debugging code if it's attached.
            End If
        End Try

    End Sub

    Public Shared Sub Start(emailAddress As String)
        EMail.Start(emailAddress, String.Empty, String.Empty)
    End Sub

    Public Shared Sub Start(emailAddress As String, subject As String)
        EMail.Start(emailAddress, subject, String.Empty)
    End Sub

    Public Shared Sub Start(emailAddress As String, subject As String, body As String)
        Try
            ' Subject and body are percent-escaped, and Nothing becomes empty. The address goes in
            ' unescaped.
            Diagnostics.Process.Start(String.Format("mailto:{0}?subject={1}&Body={2}", emailAddress, Uri.EscapeDataString(If(subject, String.Empty)), Uri.EscapeDataString(If(body, String.Empty))))
        Catch ex As System.ComponentModel.Win32Exception
            Msg_NoEmailClient()
        Catch ex As Exception
            MessageBox.Show(ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


End Class
