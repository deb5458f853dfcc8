' Reads the operating-system caption and version through a WMI query and caches them in Shared
' fields. Each property runs init on first read while its field is still Nothing. Because init
' fills both fields on every path, later reads of either property return the cached values. When
' WMI fails, a message box is shown and the fields fall back to "Microsoft Windows" and 10.0.0.0.
Imports System.Linq
Imports System.Management

''' <summary>
''' Helper class for determing OS version via WMI
''' </summary>
Public Class OSVersion
    Private Shared _caption As String = Nothing
    Private Shared _version As Version = Nothing

    Private Sub New()
    End Sub

    ''' <summary>
    ''' Private "initialization" method
    ''' </summary>
    Private Shared Sub init()
        Dim IsError As Boolean
        Try
            Using searcher = New ManagementObjectSearcher("SELECT Caption, Version FROM Win32_OperatingSystem")
                Using results = searcher.[Get]()
                    Dim os = results.OfType(Of ManagementObject)()
                    ' If the query returns no row, the call on FirstOrDefault's Nothing throws,
                    ' and the general handler supplies the fallbacks.
                    _caption = If(os.FirstOrDefault().GetPropertyValue("Caption").ToString(), "Unknown")
                    ' A missing Version value becomes 0.0.0.0. A string the Version constructor
                    ' rejects also ends in the fallbacks.
                    _version = New Version((If(os.FirstOrDefault().GetPropertyValue("Version"), "0.0.0.0")).ToString())
                End Using
            End Using
        Catch ex As ManagementException
            IsError = True
            MessageBox.Show($"The WMI service was not started.{ Environment.NewLine}Therefore, no information about the operating system could be determined.",
                            My.Resources.MsgBox_Caption, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Catch ex As Exception
            IsError = True
            MessageBox.Show($"{ex.GetType}{Environment.NewLine}{ex.Message}{Environment.NewLine}The WMI service was not started or initialized.{Environment.NewLine}{Environment.NewLine}Please contact your system administrator to solve the problem.",
                            My.Resources.MsgBox_Caption, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        Finally
            ' The fallback is applied in Finally, so both fields are set whichever handler ran.
            If IsError Then
                _version = New Version(10, 0, 0, 0)
                _caption = "Microsoft Windows"
            End If
        End Try
    End Sub

    Public Shared ReadOnly Property Caption() As String
        Get
            If _caption Is Nothing Then
                init()
            End If
            Return _caption
        End Get
    End Property

    Public Shared ReadOnly Property Version() As Version
        Get
            If _version Is Nothing Then
                init()
            End If
            Return _version
        End Get
    End Property
End Class
