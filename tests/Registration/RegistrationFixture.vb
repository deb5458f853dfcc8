Imports System.IO

''' <summary>
''' 005 keeps its files in CommonApplicationData\Dalnono (under Mono /usr/share/Dalnono): the tests
''' start without them and put back what was there. The registration web service's stand-in
''' (stubs/RegistrationService) is started on loopback port 8888 unless it already answers there.
''' </summary>
Public NotInheritable Class RegistrationFixture
    Implements IDisposable

    Private ReadOnly _folder As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData), "Dalnono")
    Private ReadOnly _backup As String = Path.Combine(Path.GetTempPath(), "Dalnono-" & Guid.NewGuid().ToString("N"))
    Private ReadOnly _service As Process

    Public Sub New()
        If Directory.Exists(_folder) Then Directory.Move(_folder, _backup)
        If Not ServiceAnswers() Then
            _service = Process.Start(New ProcessStartInfo("python3", """" & Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "registration_service.py") & """") With {.UseShellExecute = False})
            For i = 1 To 50
                If ServiceAnswers() Then Exit For
                Threading.Thread.Sleep(100)
            Next
        End If
    End Sub

    Private Shared Function ServiceAnswers() As Boolean
        Try
            Using client As New Net.Sockets.TcpClient("127.0.0.1", 8888)
                Return True
            End Using
        Catch ex As Net.Sockets.SocketException
            Return False
        End Try
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        If _service IsNot Nothing Then _service.Kill()
        If Directory.Exists(_folder) Then Directory.Delete(_folder, True)
        If Directory.Exists(_backup) Then Directory.Move(_backup, _folder)
    End Sub
End Class
