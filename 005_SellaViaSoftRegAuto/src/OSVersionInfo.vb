' Collects display strings about the operating system, machine, user and runtime once, in the
' constructor, and exposes them as read-only properties. The OS text depends on OSVersion.Version.
' Versions starting "6.3" or "10." get one line with the full OS name, build and bitness. Other
' versions fill WindowsOS and WindowsOS_Long separately. Any exception is shown in a message box
' and leaves the fields not yet assigned empty.
Imports System.ComponentModel

Public Class OSVersionInfo
    Implements IDisposable

    Dim _System_Version As String = String.Empty
    Dim _WindowsOS As String = String.Empty
    Dim _WindowsOS_Long As String = String.Empty
    Dim _Machine_User As String = String.Empty
    Dim _CLRVersion As String = String.Empty

    ''' <summary>
    ''' Get various information from the system environment
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New()

        GetInfo()

    End Sub


#Region "Private Methods"

    ''' <summary>
    ''' Get various information from the system environment
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub GetInfo()

        Try

            ' This is the bitness of the operating system, not of this process.
            Dim SysBits As String = CStr(IIf(Environment.Is64BitOperatingSystem, "x64", "x86"))

            If OSVersion.Version.ToString.StartsWith("6.3") Or OSVersion.Version.ToString.StartsWith("10.") Then
                ' "Microsoft" is stripped from the name, giving "<name> Build: <version> x64".
                ' WindowsOS_Long stays empty in this branch.
                _WindowsOS = $"{My.Computer.Info.OSFullName.ToString.Replace("Microsoft", "").Trim()} Build: {OSVersion.Version.ToString}{String.Format(" {0}", SysBits)}"
            Else
                _WindowsOS = $"{Environment.OSVersion.ToString().Replace("Microsoft", "").Trim}"
                _WindowsOS_Long = $"{My.Computer.Info.OSFullName.ToString.Replace("Microsoft", "").Trim} { SysBits }"
            End If

            _Machine_User = $"{Environment.MachineName}\{Environment.UserName}"

            ' The leading space is part of the stored value.
            _CLRVersion = $" {Environment.Version}"

        Catch ex As Exception
            MessageBox.Show($"{Environment.NewLine}{ex.Message}{Environment.NewLine}", $"DALNONO Software Registration - {ex.GetType()}", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

#End Region

#Region "Public Properties"
    Public ReadOnly Property System_Version As String
        Get
            ' Recomputed on every read from OSVersion's cached version rather than taken from
            ' GetInfo.
            _System_Version = $"{OSVersion.Version.ToString}"
            Return _System_Version
        End Get
    End Property

    Public ReadOnly Property WindowsOS As String
        Get
            Return _WindowsOS
        End Get
    End Property

    Public ReadOnly Property WindowsOS_Long As String
        Get
            Return _WindowsOS_Long
        End Get
    End Property

    Public ReadOnly Property Machine_User As String
        Get
            Return _Machine_User
        End Get
    End Property

    Public ReadOnly Property CLRVersion As String
        Get
            Return _CLRVersion
        End Get
    End Property
#End Region

#Region "IDisposable Support"
    Private disposedValue As Boolean ' So ermitteln Sie überflüssige Aufrufe

    ' IDisposable
    Protected Overridable Sub Dispose(disposing As Boolean)
        ' Nothing is released; Dispose only records that it ran.
        If Not Me.disposedValue Then
            If disposing Then
            End If
        End If
        Me.disposedValue = True
    End Sub

    ' Dieser Code wird von Visual Basic hinzugefügt, um das Dispose-Muster richtig zu implementieren.
    Public Sub Dispose() Implements IDisposable.Dispose
        ' Ändern Sie diesen Code nicht. Fügen Sie oben in Dispose(disposing As Boolean) Bereinigungscode ein.
        Dispose(True)
    End Sub
#End Region

End Class
