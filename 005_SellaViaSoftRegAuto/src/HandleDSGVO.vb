' Keeps the consent record and the web link list as XML files in a fixed subfolder of the
' machine-wide common application data folder. A single HandleDSGVO is handed out by GetInstance,
' and its in-memory DSGVO_Data is the state that Read_DSGVO_Data fills and Write_DSGVO_Data
' persists. Reading comes first: when the file is missing, defaults are set in memory only. When
' the file cannot be deserialized, it is deleted, rebuilt with defaults and written again. The web
' link list is handled by stateless Shared methods that serialize through HandleUserData.
Imports System.IO
Imports System.Security.Principal
Imports System.Threading
Imports System.Windows.Forms
Imports SellaVia.SoftReg
Imports System.Resources

Public Class HandleDSGVO

    ''' <summary>
    ''' Created on the first GetInstance call. The constructor is Public, so instances made with New
    ''' do not share this instance's DataDSGVO.
    ''' </summary>
    Private Shared _instance As HandleDSGVO
    Private Shared _FileName_DataDSGVO As String
    Private Shared _messageBoxTitleDSGVO As String = "DALNONO Software Registration DSGVO"
    ''' <summary>
    ''' An unnamed Mutex, so it only serializes GetInstance callers inside this process.
    ''' </summary>
    Private Shared _mutex As New Mutex()

    ''' <summary>
    ''' Starts as an empty DSGVO_Data, so its consent values are whatever that type defaults to
    ''' until Read_DSGVO_Data or a setter replaces them.
    ''' </summary>
    Private _dataDSGVO As New DSGVO_Data
    Private _log As Logging


    Public Sub New()
        _log = Logging.GetInstance()
    End Sub

    Public Property DataDSGVO() As DSGVO_Data
        Get
            Return _dataDSGVO
        End Get
        Set(ByVal value As DSGVO_Data)
            _dataDSGVO = value
        End Set
    End Property


    ''' <summary>
    ''' Lazy singleton: the Nothing check and the creation run under the mutex, so two threads
    ''' cannot each create an instance. ReleaseMutex sits in Finally, so a throwing constructor does
    ''' not leave the mutex held.
    ''' </summary>
    Public Shared Function GetInstance() As HandleDSGVO
        _mutex.WaitOne()
        Try
            If _instance Is Nothing Then
                _instance = New HandleDSGVO
            End If
        Finally
            _mutex.ReleaseMutex()
        End Try
        Return _instance
    End Function

    Public Shared Sub Msg_NoRegistrationWithoutConsent()
        ' The resource text is used as a format string, so a {0} placeholder in it is replaced by
        ' a line break.
        Dim _msg As String = String.Format(My.Resources.Msg_NoRegistrationWithoutConsent, Environment.NewLine)
        MessageBox.Show(_msg, My.Resources.MsgBox_Caption, MessageBoxButtons.OK, MessageBoxIcon.Error)
    End Sub

    ''' <summary>
    ''' The passed name is replaced on the first line, so the result depends only on the common
    ''' application data folder plus the fixed subfolder, always ending in a backslash.
    ''' </summary>
    Private Shared Function GetPathForDirectoryAllUsers(ByVal _FileName As String) As String

        _FileName = Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData).Trim()

        ' Adds the separator only when it is missing, so "C:\ProgramData" and "C:\ProgramData\"
        ' both lead to the same folder path.
        If Not _FileName(_FileName.Length - 1) = "\" Then _FileName = _FileName + "\"
        _FileName = _FileName + "Dalnono\"
        ' Every path lookup can create the folder as a side effect, so callers may open files
        ' there without checking first.
        If Not Directory.Exists(_FileName) Then Directory.CreateDirectory(_FileName)

        Return _FileName

    End Function

    ''' <summary>
    ''' Rebuilds the full path on each call, so a failure to create the folder surfaces here as an
    ''' exception to the caller.
    ''' </summary>
    Public Shared Function GetFileName_DataDSGVO() As String
        _FileName_DataDSGVO = GetPathForDirectoryAllUsers(_FileName_DataDSGVO)
        _FileName_DataDSGVO = _FileName_DataDSGVO + "DSGVO.xml"
        Return _FileName_DataDSGVO
    End Function

    Private Shared _FileName_WebLinkData As String
    Public Shared Function GetFilename_WebLinkList() As String
        _FileName_WebLinkData = GetPathForDirectoryAllUsers(_FileName_WebLinkData)
        _FileName_WebLinkData = _FileName_WebLinkData + "WebLinkList.xml"
        Return _FileName_WebLinkData
    End Function

    ''' <summary>
    ''' Returns False when DataDSGVO is Nothing or XMLSerialize throws, the latter with an error
    ''' box. Failures that XMLSerialize catches itself only log and set its Shared flags, and this
    ''' method still returns True for them.
    ''' </summary>
    Public Function Write_DSGVO_Data() As Boolean

        If Not DataDSGVO Is Nothing Then
            Try
                HandleUserData.XMLSerialize(Me.DataDSGVO, GetFileName_DataDSGVO(), _log)
                Return True
            Catch ex As Exception
                MessageBox.Show($"Write_DSGVO_Data{Environment.NewLine}{Environment.NewLine}{ex.Message}", _messageBoxTitleDSGVO, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return False
            End Try
        Else
            Return False
        End If

    End Function

    ''' <summary>
    ''' Unlike Write_DSGVO_Data, it passes no logger, so XMLSerialize writes no log entries for this
    ''' file.
    ''' </summary>
    Public Shared Function Write_WebLink_Data(ByVal DataWebLinks As WebLinkData) As Boolean

        If Not DataWebLinks Is Nothing Then
            Try
                HandleUserData.XMLSerialize(DataWebLinks, GetFilename_WebLinkList())
                Return True
            Catch ex As Exception
                MessageBox.Show($"Write_WebLink_Data{Environment.NewLine}{Environment.NewLine}{ex.Message}", _messageBoxTitleDSGVO, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return False
            End Try
        Else
            Return False
        End If

    End Function

    ''' <summary>
    ''' Always returns a usable object: an empty WebLinkData when the file is missing, cannot be
    ''' read or deserializes to Nothing.
    ''' </summary>
    Public Shared Function Read_WebLink_Data() As WebLinkData

        Dim _data As New WebLinkData
        If File.Exists(GetFilename_WebLinkList()) Then
            Try
                ' The literal False goes to a ByRef parameter, so the deserialization error flag
                ' is discarded. Failed parsing shows up only as a Nothing result, which the next
                ' line replaces.
                _data = HandleUserData.XMLDeSerialize(Of WebLinkData)(GetFilename_WebLinkList(), False)
                If _data Is Nothing Then _data = New WebLinkData

            Catch ex As Exception
                Logging.GetInstance().WriteLogEntry($"Try to read existing file WebLinkList.xml {ex.Message}", Logging.LogEntryType.Exception_)
                If Debugger.IsAttached Then Debugger.Break()
            End Try
        End If

        Return _data

    End Function

    ''' <summary>
    ''' Order: check for the file, deserialize, and on a parse error delete, reset and rewrite. A
    ''' missing file gets defaults in memory only; nothing is written until Write_DSGVO_Data is
    ''' called.
    ''' </summary>
    Public Sub Read_DSGVO_Data()
        Dim IsException As Boolean
        Try
            _log.WriteLogEntry("Read_DSGVO_Data Check for DSGVO.xml exist", Logging.LogEntryType.Info_)
            If File.Exists(GetFileName_DataDSGVO()) Then
                Try
                    _log.WriteLogEntry("Try to deserialize existing file DSGVO.xml", Logging.LogEntryType.Info_)
                    ' The XMLDeSerialize result replaces DataDSGVO even when parsing failed, and
                    ' then it is Nothing. The IsException branch below puts a fresh object in its
                    ' place.
                    DataDSGVO = HandleUserData.XMLDeSerialize(Of DSGVO_Data)(GetFileName_DataDSGVO(), IsException)
                    If IsException Then
                        _log.WriteLogEntry("File DSGVO.xml deleting. Try to create a new one.", Logging.LogEntryType.Info_)
                        File.Delete(GetFileName_DataDSGVO())
                        ' A new object must come before the defaults call, because
                        ' DSGVO_Data_AssignDefaultValues writes into _dataDSGVO and would
                        ' otherwise hit Nothing after a failed parse.
                        _dataDSGVO = New DSGVO_Data
                        DSGVO_Data_AssignDefaultValues()
                        ' Write_DSGVO_Data serializes DataDSGVO, which returns this same freshly
                        ' reset _dataDSGVO.
                        If Me.Write_DSGVO_Data Then
                            _log.WriteLogEntry("File DSGVO.xml was successfully recreated.", Logging.LogEntryType.Info_)
                        End If
                    End If
                Catch ex As Exception
                    _log.WriteLogEntry($"Try to read existing file DSGVO.xml {ex.Message}", Logging.LogEntryType.Exception_)
                End Try
            Else
                _log.WriteLogEntry("File DSGVO.xml not exist. Try to create a new one.", Logging.LogEntryType.Info_)
                DSGVO_Data_AssignDefaultValues()
            End If

        Catch ex As Exception
            _log.WriteLogEntry($"Try to read existing file DSGVO.xml {ex.Message}", Logging.LogEntryType.Exception_)
            ' The outer handler covers failures in File.Exists or the path lookup, such as folder
            ' creation. It keeps whatever object is in _dataDSGVO and resets its consent flags.
            DSGVO_Data_AssignDefaultValues()
        End Try


    End Sub

    ''' <summary>
    ''' Resets all three consent flags to False and stamps a creation time on the current
    ''' _dataDSGVO, without writing anything to disk.
    ''' </summary>
    Private Sub DSGVO_Data_AssignDefaultValues()
        _log.WriteLogEntry("DSGVO Data assign timestamp and default values", Logging.LogEntryType.Info_)
        ' In this custom format "/" and ":" are the culture's date and time separators, "ffff"
        ' gives four fraction digits and "z" gives the UTC offset in hours without padding, such
        ' as "+1".
        _dataDSGVO.TimestampDataCreated = String.Format("{0:yyyy/MM/dd HH:mm:ss.ffff z}", DateTime.Now)
        _dataDSGVO.IsConsentInformation = False
        _dataDSGVO.IsConsentMarketing = False
        _dataDSGVO.IsConsentRegistration = False
    End Sub


End Class
