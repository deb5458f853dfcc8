' Checks at construction whether online registration is possible. It reads the webservice address
' from CommonData, does a DNS check, and pings the service host only when that check passes. When
' the host answers, the shared automatic-registration flag becomes True for every instance, and
' nothing here sets it back to False. If DisplayOnlineMessage was set beforehand, the user is also
' asked about registering via the webservice.
Imports System.Net.NetworkInformation
Imports System.Runtime.InteropServices
Public Class Connection

    ''' <summary>
    ''' Shared, so a True set by one instance is seen by all later instances.
    ''' </summary>
    Private Shared _UseAutomaticRegistration As Boolean
    Private ReadOnly _UrlWebSerice As String
    Private ReadOnly _NetworkInternetStatus As Boolean
    Private ReadOnly _IsOnline As Boolean
    Private Shared _DisplayOnlineMessage As Boolean
    Private _log As Logging

    ''' <summary>
    ''' Network availability plus a successful DNS lookup of the host in the setting ConnectivityCheckHost count as internet
    ''' access. Any exception gives False.
    ''' </summary>
    Public Shared Function isConnected() As Boolean

        Try
            If My.Computer.Network.IsAvailable Then
                Dim lIPS() As System.Net.IPAddress = System.Net.Dns.GetHostAddresses(My.Settings.ConnectivityCheckHost)
                If lIPS(0).ToString.Length > 6 Then
                    Return True
                Else
                    Return False
                End If
            Else
                Return False
            End If

        Catch exSocket As System.Net.Sockets.SocketException
            Return False
        Catch ex As Exception
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Returns True only when an ICMP echo to the service address host succeeds. A timeout or
    ''' any other status gives False, so a host that blocks ping reads as offline.
    ''' InvalidOperationException returns False without a message; other errors show a message box.
    ''' </summary>
    Public Function CheckWebServiceIsOnline(Optional ByVal ShowMsg As Boolean = True) As Boolean
        Static _Silent As Boolean = Not ShowMsg

        Dim value As Boolean = False
        Try

            Try
                If My.Computer.Network.IsAvailable Then
                    Using PingSender As New Ping
                    ' An empty or malformed service address makes New Uri throw, and the generic
                    ' Catch below then shows it in a message box.
                    Dim PingReply As PingReply = PingSender.Send((New Uri(_UrlWebSerice).Host))
                    If PingReply.Status.Equals(IPStatus.Success) Then
                        value = True
                    ElseIf PingReply.Status.Equals(IPStatus.TimedOut) Then
                    End If
                    End Using
                End If

            Catch ex As InvalidOperationException
                _Silent = True
                Return value
            Catch ex As Exception
                MessageBox.Show(ex.Message.ToString, My.Resources.MsgBox_Caption, MessageBoxButtons.OK, MessageBoxIcon.Error)

            End Try

        Catch ex As Exception

            MessageBox.Show(ex.Message.ToString, My.Resources.MsgBox_Caption, MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try
        Return value

    End Function

#Region "CustomSubs"

    Private Shared Sub DisplayMessage_RequestViaWebservice()
        Dim MsgBoxResult As DialogResult = MessageBox.Show(String.Format(My.Resources.PleaseRequestRegistrationViaWebservice, Environment.NewLine), $"{Application.ProductName} - Software Registrierung", MessageBoxButtons.YesNo, MessageBoxIcon.Information)
        ' Answering No leaves the shared flag unchanged.
        If MsgBoxResult = DialogResult.Yes Then
            Connection._UseAutomaticRegistration = True
        End If

    End Sub


#End Region

#Region "GetterSetter"

    Public Shared Property DisplayOnlineMessage As Boolean
        Get
            Return _DisplayOnlineMessage
        End Get
        Set(value As Boolean)
            _DisplayOnlineMessage = value
        End Set
    End Property

    Private Shared Function Connected() As Boolean
        Return Connection.isConnected
    End Function

    Public ReadOnly Property IsOnline As Boolean
        Get
            Return _IsOnline
        End Get
    End Property


    Public ReadOnly Property NetWorkStatus As Boolean
        Get
            Return _NetworkInternetStatus
        End Get
    End Property

    Public ReadOnly Property UseAutomaticRegistration() As Boolean
        Get
            Return _UseAutomaticRegistration
        End Get
    End Property

#End Region

    Public Sub New()
        ' Reading this property writes a log entry and depends on the current CommonData test
        ' flags.
        _UrlWebSerice = CommonData.WebserviceUrl
        _log = Logging.GetInstance
        _NetworkInternetStatus = Connection.Connected
        _log.WriteLogEntry($"Network Internet status verified: {_NetworkInternetStatus}")
        ' When the DNS check fails, the ping is skipped and _IsOnline keeps its default of False.
        If _NetworkInternetStatus Then
            _IsOnline = Me.CheckWebServiceIsOnline(True)
            _log.WriteLogEntry($"Ping Web-Service: {_IsOnline}")
        End If
        If _IsOnline Then
            _UseAutomaticRegistration = True
            _log.WriteLogEntry($"Online registration is possible: {_IsOnline}")
            ' DisplayOnlineMessage is shared and must be set before construction to take effect.
            If Connection._DisplayOnlineMessage Then
                Connection.DisplayMessage_RequestViaWebservice()
            End If

        End If
    End Sub

End Class
