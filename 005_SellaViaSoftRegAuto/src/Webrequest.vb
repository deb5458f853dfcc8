' Sends a form-encoded POST to CommonData.WebserviceUrl while the object is constructed, and
' stores the reply in WebServiceAnswer and any failure in Error_Webservice. WRequest uses the
' shared IsRequestingWebservice flag of the GlobalEnvironment singleton to block overlapping
' requests, sets up the default proxy and credentials, writes the UTF-8 body and reads the
' response. If reading the response fails, the timeout rises from 6 s to 10 s and the request is
' retried once by recursion. A second failure, or any failure while sending, gives an empty
' answer.
Imports System.Net

Public Class Webrequest

    ''' <summary>
    ''' All instances share this singleton, so its busy flag makes overlapping requests return an
    ''' empty string at once.
    ''' </summary>
    Private WithEvents _GlobalEnvironment As GlobalEnvironment = GlobalEnvironment.GetInstance
    Private Shared _error_WebException As Boolean
    Private Shared _messageText_WebExeption As String

    Private _postData As String
    Private _error_Webservice As Boolean
    Private ReadOnly _WebServiceAnswer As String
    Private ReadOnly _MsgBoxCaption As String = My.Resources.MsgBox_Caption
    ''' <summary>
    ''' Milliseconds. Each failed response read adds 4000, and values above 10000 stop further
    ''' attempts.
    ''' </summary>
    Private _TimeOutForWebRequest As Integer = 6000
    Private _StopWatch As New Stopwatch
    Private _log As Logging = Logging.GetInstance
    Private _IsTimeOutOccured As Boolean
    Private _AgentVersion As String

    Sub New(ByVal POST_data As String,
            Optional ByVal TimeOut_ms As Integer = 6000)
        _AgentVersion = _GlobalEnvironment.Agent
        _postData = POST_data
        ' The constructor runs the whole request synchronously, so constructing blocks until the
        ' answer, a retry or a failure.
        _WebServiceAnswer = WRequest(CommonData.WebserviceUrl, "POST", _postData)
        _log.WriteLogEntry("Webservice answer",
                           Logging.LogEntryType.Info_)


    End Sub

    Private Function WRequest(ByVal URL As String,
                              ByVal method As String,
                              ByVal POSTdata As String) As String


        ' Another request is in progress: return empty without setting the error flag.
        If _GlobalEnvironment.IsRequestingWebservice = True Then
            Return String.Empty
        End If

        _GlobalEnvironment.IsRequestingWebservice = True

        ' This is a process-wide setting. The POST body is then sent without first waiting for an
        ' HTTP 100-Continue reply.
        Net.ServicePointManager.Expect100Continue = False

        ' Clear the busy flag before refusing, otherwise every later request would stay blocked.
        If _TimeOutForWebRequest > 10000 Then
            _GlobalEnvironment.IsRequestingWebservice = False
            Return String.Empty
        End If
        _log.WriteLogEntry(String.Format("Requesting web service {0}", URL),
                           Logging.LogEntryType.Info_)

        _StopWatch.Reset()
        _StopWatch.Start()

        Dim responseData As String = String.Empty
        Dim hwrq = DirectCast(Net.WebRequest.Create(URL), HttpWebRequest)

        ' Both branches give the proxy the default credentials, and only the log text differs. An
        ' exception here, such as when no proxy is set, is logged and the request goes on.
        Dim prox As System.Net.IWebProxy = hwrq.Proxy

        With hwrq
            Try
                .Proxy = prox
                If .Proxy.Credentials IsNot Nothing Then
                    .Proxy.Credentials = CredentialCache.DefaultCredentials
                    _log.WriteLogEntry("Assign proxy credentials",
                                       Logging.LogEntryType.Info_)

                Else
                    .Proxy.Credentials = CredentialCache.DefaultCredentials
                    _log.WriteLogEntry(
                        ".Proxy.Credentials Is NotNothing. Setting to .Proxy.Credentials = System.Net.CredentialCache.DefaultCredentials ",
                        Logging.LogEntryType.Info_)

                End If
            Catch ex As Exception
                _log.WriteLogEntry(String.Format("Get system web proxy: {0}", ex.Message),
                                   Logging.LogEntryType.Exception_)

            End Try

            .Accept = "*/*"
            .AllowAutoRedirect = True
            .UserAgent = _AgentVersion
            ' Uses the current timeout, which is 10000 on the retry.
            .Timeout = _TimeOutForWebRequest
            .Method = method
            .Credentials = CredentialCache.DefaultCredentials
            .ContentType = "application/x-www-form-urlencoded"

        End With

        Dim encoding As New Text.UTF8Encoding
        Dim byte1 As Byte() = encoding.GetBytes(POSTdata)
        Dim newStream As System.IO.Stream


        ' The header needs the byte count, not the character count: "ä" counts as 1 character but
        ' 2 UTF-8 bytes.
        hwrq.ContentLength = byte1.Length 'save the content length in the HTTP header

        'ADD POST DATA TO THE STREAM
        Try


            ' Without a reported network nothing is sent or read, so the answer stays empty and
            ' the error flag stays unset.
            If My.Computer.Network.IsAvailable = True Then
                newStream = hwrq.GetRequestStream()
                Try
                    newStream.Write(byte1, 0, byte1.Length)
                Finally
                    newStream.Close()
                End Try

            End If
        Catch ex As WebException
            ReportFinish(_StopWatch)
            _log.WriteLogEntry(String.Format("The web service is not responding. {0}", ex.Message),
                               Logging.LogEntryType.Exception_)
            _error_Webservice = True


        Catch ex As Exception

            _log.WriteLogEntry(String.Format("The web service is not responding. {0}", ex.Message),
                               Logging.LogEntryType.Exception_)
            _error_Webservice = True

        End Try

        ' A failure while sending ends the request here; only failures while reading the response
        ' are retried.
        If _error_Webservice = True AndAlso
           _TimeOutForWebRequest <= 10000 Then
            'Wenn kein net oder falscehe proxy
            _log.WriteLogEntry(String.Format("Web request timeout after: {0} s", _StopWatch.ElapsedMilliseconds / 1000),
                               Logging.LogEntryType.Info_)
            _GlobalEnvironment.IsRequestingWebservice = False
            Return String.Empty

        End If

        Dim hwrs As HttpWebResponse = Nothing

        Try

            If My.Computer.Network.IsAvailable = True Then
                ' GetResponse throws for most non-success statuses, so those reach the retry in
                ' the catch below.
                hwrs = DirectCast(DirectCast(hwrq, Net.WebRequest).GetResponse(), HttpWebResponse)
                If (hwrs IsNot Nothing) AndAlso (hwrs.StatusCode = HttpStatusCode.OK) Then
                    Dim reader = New System.IO.StreamReader(hwrs.GetResponseStream)
                    responseData = reader.ReadToEnd()

                Else
                    _error_Webservice = True

                End If

            End If

        Catch ex As Exception
            _log.WriteLogEntry(String.Format("Web service is not responding. {0}", ex.Message),
                               Logging.LogEntryType.Exception_)
            ' Trace: 6000 fails and becomes 10000, which is still ≤ 10000, so it retries; 10000
            ' fails and becomes 14000, so the error is set.
            _TimeOutForWebRequest += 4000

            If _TimeOutForWebRequest <= 10000 Then
                _log.WriteLogEntry(String.Format("Web request 2nd try with timeout: {0} s", _TimeOutForWebRequest / 1000),
                                   Logging.LogEntryType.Info_)
                ' Clear the busy flag first so the recursive call gets past the guard at the top.
                _GlobalEnvironment.IsRequestingWebservice = False
                responseData = WRequest(CommonData.WebserviceUrl, "POST", _postData)

            Else
                _error_Webservice = True

            End If


        Finally

            ' Runs on every path after sending succeeded, so the busy flag is cleared even when
            ' reading throws.
            If hwrs IsNot Nothing Then
                hwrs.Close()

            End If

            _GlobalEnvironment.IsRequestingWebservice = False

        End Try

        ' After a retry, the inner call has reset the shared stopwatch, so the time logged here
        ' covers only the last attempt.
        ReportFinish(_StopWatch)

        Return responseData

    End Function

    ''' <summary>
    ''' No time is logged once the timeout has grown past 10 s, i.e. after the final failure.
    ''' </summary>
    Private Sub ReportFinish(ByVal _stopwatch As Stopwatch)
        _stopwatch.Stop()
        If _TimeOutForWebRequest <= 10000 Then
            _log.WriteLogEntry(String.Format("Used net time for requesting web service: {0} s", _stopwatch.ElapsedMilliseconds / 1000),
                               Logging.LogEntryType.Info_)

        End If

    End Sub

    Public Shared ReadOnly Property Error_WebException As Boolean
        Get
            Return _error_WebException

        End Get

    End Property

    ''' <summary>
    ''' True after a send failure, a non-OK status or exhausted retries; read it after construction.
    ''' </summary>
    Public ReadOnly Property Error_Webservice As Boolean
        Get
            Return _error_Webservice

        End Get

    End Property

    Public Shared ReadOnly Property MessageText_WebExeption As String
        Get
            ' Rebuilt from the resource on every read, with Environment.NewLine substituted for
            ' {0}.
            _messageText_WebExeption = String.Format(My.Resources.Msg_WebserviceDoesntRespond,
                                                     Environment.NewLine)
            Return _messageText_WebExeption

        End Get

    End Property

    Public ReadOnly Property PostData As String
        Get
            Return _postData

        End Get

    End Property

    ''' <summary>
    ''' Empty when the service was busy, the request was refused or it failed.
    ''' </summary>
    Public ReadOnly Property WebServiceAnswer As String
        Get
            Return _WebServiceAnswer

        End Get

    End Property

End Class
