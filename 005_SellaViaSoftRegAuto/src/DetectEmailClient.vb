' Finds the registered mail handler when constructed by reading the default value of
' HKEY_CLASSES_ROOT\mailto as a presence check. It then reads the default value of
' mailto\shell\open\command, strips its quotes, exposes the result as EmailClient and sets
' ClientFound. Any failure leaves ClientFound False and EmailClient empty. Errors are swallowed,
' except that the debugger breaks when a process named devenv is running.
Imports System.Diagnostics
Imports Microsoft.Win32
Public Class DetectEmailClient

    Private _ClientFound As Boolean
    Private _EmailClient As String = String.Empty

    Public ReadOnly Property ClientFound() As Boolean
        Get
            Return _ClientFound
        End Get
    End Property

    Public ReadOnly Property EmailClient As String
        Get
            Return _EmailClient
        End Get
    End Property

    Public Sub New()

        GetEmailClientNameFromRegistry()

    End Sub

    Private Sub GetEmailClientNameFromRegistry()
        Dim Value As String = String.Empty
        Dim ValueClient As String = String.Empty
        Dim root As RegistryKey = Nothing

        Try
            'Specify section mailto
            root = Registry.ClassesRoot.OpenSubKey("mailto")
            'If not found, then none eMail-Client is defined in registry
            If root Is Nothing OrElse root.GetValue("") Is Nothing Then
            Else
                Try
                    ValueClient = root.GetValue("").ToString 'Get eMail-Client name
                    'We got eMail-Client name. Now we try to specify path to eMail-Client to be able to run it
                    root.Close()
                    root = Registry.ClassesRoot.OpenSubKey("mailto\shell\open\command")
                    If Not root Is Nothing Then
                        ' A missing default value makes ToString throw, which the inner Catch
                        ' handles, leaving ClientFound False.
                        Value = root.GetValue("").ToString
                        ' For example, "C:\Mail\mail.exe" -url "%1" becomes C:\Mail\mail.exe -url
                        ' %1, so a path with spaces is no longer quoted.
                        Value = Value.Replace("""", "") 'Remove " characters
                        _ClientFound = True
                        _EmailClient = Value
                    End If
                Catch ex As Exception
                    ' Breaks only when a devenv process is running, and otherwise the error is
                    ' ignored.
                    If System.Diagnostics.Process.GetProcessesByName("devenv").Length > 0 Then
                        Debugger.Break()
                    End If
                End Try
            End If
        Catch ex As System.Exception
            If System.Diagnostics.Process.GetProcessesByName("devenv").Length > 0 Then
                Debugger.Break()
            End If
        Finally
            ' Closes whichever key root points to last, since the first key was already closed
            ' before root was reassigned.
            If root IsNot Nothing Then
                root.Close()
            End If
        End Try

    End Sub

End Class
