' Prepares the user registration record for a soft-registration run. The constructor that takes an
' IHDSoftReg first stores its program ID, key and test/local flags in CommonData, then handles
' UserReg.dat in one of three ways. An existing file is deserialized, refreshed and written back,
' with a missing or invalid GUID replaced. An unreadable file is rebuilt from defaults. A missing
' file is created from defaults, after which the welcome message and data dialog are shown.
' Get_AgentVersion runs on every path: it combines the assembly version with consent flags from
' the HandleDSGVO singleton, mirrors the result into GlobalEnvironment and saves the file.
Imports System.ComponentModel
Imports SellaVia.SoftReg

Public Class InitAutoSoftReg
    Implements IDisposable

    Private WithEvents _HandelDSGVO As HandleDSGVO = HandleDSGVO.GetInstance
    Private WithEvents _GlobalEnvironment As GlobalEnvironment = GlobalEnvironment.GetInstance

    Private _connection As Connection = Nothing

    ''' <summary>
    ''' Set only by the IHDSoftReg constructor; the parameterless constructor leaves it Nothing, and
    ''' every XMLSerialize call in this class writes to this path.
    ''' </summary>
    Private ReadOnly _FileName_UserRegData As String
    Private ReadOnly _Culture As Globalization.CultureInfo

    Private _log As Logging = Logging.GetInstance
    ''' <summary>
    ''' Replaced by the constructor's country list and passed unchanged to frmUserData.
    ''' </summary>
    Private _ListOfSatelliteAssemlies As List(Of String) = New List(Of String)
    Private _SoftReg As IHDSoftReg
    Private _UserData As UserData
    Private _UserDataEx As UserDataEx

    ''' <summary>
    ''' Only creates empty UserData and UserDataEx objects; SoftReg, the file path and the
    ''' CommonData settings stay unset.
    ''' </summary>
    Public Sub New()
        Me.UserData = New UserData
        Me.UserDataEx = New UserDataEx
    End Sub

    ''' <summary>
    ''' Fills a fresh record with a new GUID, the OS, the request key, a creation timestamp and the
    ''' agent string. Exceptions are shown in a message box rather than logged or rethrown, so the
    ''' caller continues with a partly filled record. Both callers assign a new UserData just before
    ''' calling.
    ''' </summary>
    Private Sub AssignDefaultDataToUserData(_SoftReg As IHDSoftReg)
        If Not _UserData Is Nothing Then
            Try
                With Me.UserData
                    .GUID = CommonData.Generate_GUID(_log)
                    .Os = CommonData.OperatingSystem.ToString
                    .RequestCode = _SoftReg.Requestkey.ToString

                    ' The creation time is converted to UTC and then formatted with the thread's
                    ' current culture, so in NewUserDataFile it uses the culture in effect before
                    ' the culture switch below.
                    Dim aDate As Date = Now
                    [aDate] = aDate.ToUniversalTime
                    .DateCreated = [aDate].ToString

                    Get_AgentVersion(Me.UserData)
                End With
            Catch ex As Exception
                MessageBox.Show(String.Format("{0}{1}{2}", Environment.NewLine, ex.Message, Environment.NewLine), String.Format("Dalnono Software Registration - {0}", ex.GetType), MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        Else
            MessageBox.Show(String.Format("An unexpected error occured.{0}To solve this problem we pleased you to send us the software registration log file.{0}It is a simple text file and it is located in 'c:\ProgramData\Dalnono\SoftReg.log'", Environment.NewLine), "Dalnono - Software Registration", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Sub

    ''' <summary>
    ''' Runs only when UserReg.dat does not exist. It saves the default record before showing the
    ''' welcome message and the data dialog, so the file exists even if the user closes the dialog.
    ''' </summary>
    Private Sub NewUserDataFile(_SoftReg As IHDSoftReg)
        _log.WriteLogEntry("The user data file was not found", Logging.LogEntryType.Error_, "")
        Me.UserData = New UserData

        AssignDefaultDataToUserData(_SoftReg)

        Me.UserData.UseWebservice = True

        ' An empty culture name means the invariant culture; the culture and the UI culture are
        ' then both forced to en-GB. Otherwise the thread is aligned with the installed UI
        ' culture, e.g. a thread running en-US on a de-DE installation is switched to de-DE.
        If String.IsNullOrEmpty(Threading.Thread.CurrentThread.CurrentCulture.Name) Then
            _log.WriteLogEntry(String.Format("CurrentUICulture name {0}", "Invariant language"), Logging.LogEntryType.Error_, "")

            _log.WriteLogEntry(String.Format("Set CurrentUICulture to {0}", "en-GB"), Logging.LogEntryType.Error_, "")
            Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("en-GB")
            Threading.Thread.CurrentThread.CurrentUICulture = New Globalization.CultureInfo("en-GB")
        Else
            Dim _CultureInfo As Globalization.CultureInfo = Globalization.CultureInfo.InstalledUICulture

            If Not _CultureInfo.Name = Threading.Thread.CurrentThread.CurrentCulture.Name Then
                Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo(_CultureInfo.Name)
                Threading.Thread.CurrentThread.CurrentUICulture = New Globalization.CultureInfo(_CultureInfo.Name)
            End If
        End If

        _log.WriteLogEntry(String.Format("CurrentUICulture name {0}", Threading.Thread.CurrentThread.CurrentUICulture.Name), Logging.LogEntryType.Info_, "")
        _log.WriteLogEntry(String.Format("CurrentCulture name {0}", Threading.Thread.CurrentThread.CurrentCulture.Name), Logging.LogEntryType.Info_, "")

        HandleUserData.XMLSerialize(Me.UserData, _FileName_UserRegData, _log)

        ShowWelcomeMessage()

        ShowUserDataForm()

        _log.WriteLogEntry(String.Format("Assign a new user-id {0}", Me.UserData.GUID), Logging.LogEntryType.Info_, "")
        _log.WriteLogEntry("A new UserReg.dat file was created", Logging.LogEntryType.Info_, "")
    End Sub

    Private Sub ShowWelcomeMessage()
        MessageBox.Show(String.Format(My.Resources.Msg_WelcomeAndDisplayDatadialog, Environment.NewLine), My.Resources.MsgBox_Caption, MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    Private Sub ShowUserDataForm()
        Using _frmUserData As New frmUserData(Me.UserData, Me.UserDataEx, _ListOfSatelliteAssemlies)
            ' Me.UserData is taken from the form before the dialog runs, so dialog edits reach it
            ' only if the form changes that same object.
            Me.UserData = _frmUserData.UserData

            _frmUserData.ShowDialog()
        End Using
    End Sub

    ''' <summary>
    ''' Rewrites the log file, and then UserReg.dat, through HandleUserData.WroteNewFile when the
    ''' file owner's name contains "Admin" and the process runs as administrator. _execute is always
    ''' True, so the condition reduces to _IsAdministrator. A failure on the log file shows the
    ''' access-rights message and returns before UserReg.dat is checked.
    ''' </summary>
    Private Sub TryToChangeFileOwnerIfAccessIsDenied()
        Dim _execute As Boolean = True

        Dim _FileName_LogFile As String = String.Empty
        _FileName_LogFile = HandleUserData.GetFileName_LogFile(_FileName_LogFile)

        If AccessFileSystem.FileOwner(_FileName_LogFile, _log).Contains("Admin") Then
            Dim _IsAdministrator As Boolean = AccessFileSystem.IsAdministrator()

            If _IsAdministrator AndAlso _IsAdministrator = _execute Then
                Try
                    HandleUserData.WroteNewFile(_FileName_LogFile, Nothing)
                Catch ex As Exception
                    MessageBox.Show(String.Format(My.Resources.Msg_InsufficientAccessRights, Environment.NewLine, ex.Message), My.Resources.MsgBox_Caption, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Exit Sub
                End Try

                Try
                    Dim _FileName_UserReg_Dat As String = String.Empty
                    _FileName_UserReg_Dat = HandleUserData.GetFileName_UserReg_Dat()

                    If AccessFileSystem.FileOwner(_FileName_UserReg_Dat, _log).Contains("Admin") Then
                        HandleUserData.WroteNewFile(_FileName_UserReg_Dat, Nothing)
                    End If
                Catch ex As Exception
                    MessageBox.Show(String.Format(My.Resources.Msg_InsufficientAccessRights, Environment.NewLine, ex.Message), My.Resources.MsgBox_Caption, MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
            End If
        End If
    End Sub

    ''' <summary>
    ''' Visual styles are enabled first so every message box and form raised later during
    ''' construction uses them. The program ID, general key and flags go into shared CommonData
    ''' before any user data is handled.
    ''' </summary>
    Public Sub New(_SoftReg As IHDSoftReg, _ProgramName As String, _Countrylist As List(Of String), Optional _IsTest As Boolean = False, Optional _IsLocal As Boolean = False)
        Application.EnableVisualStyles()

        CommonData.RegCode = _SoftReg.ProgramID
        CommonData.RegGeneralKey = _SoftReg.GeneralKey
        CommonData.IsLocal = _IsLocal
        CommonData.IsTest = _IsTest

        _ListOfSatelliteAssemlies = _Countrylist

        Me.SoftReg = _SoftReg
        Me.UserDataEx = New UserDataEx

        _FileName_UserRegData = HandleUserData.GetFileName_UserReg_Dat

        Dim _UserRole As List(Of String) = New List(Of String)
        Dim _Role As String = String.Empty

        _UserRole = HandleUserData.GetUserRole()

        ' Roles are joined with a trailing space, e.g. {"Users", "Admins"} gives "Users Admins ";
        ' a Nothing or empty list logs an empty role string.
        If Not _UserRole Is Nothing AndAlso _UserRole.Any Then
            For Each Role In _UserRole
                _Role += String.Format("{0} ", Role)
            Next
        End If

        _log.WriteLogEntry(String.Format("UserRole is: {0}", _Role), Logging.LogEntryType.Info_, "")

        _log.WriteLogEntry(String.Format("Begin registration procedure for {0} with the Programm-ID {1}", _ProgramName, CommonData.RegCode), Logging.LogEntryType.Info_, "")

        Dim aFileInfo As IO.FileInfo

        _log.WriteLogEntry("Process file UserReg.dat", Logging.LogEntryType.Info_, "")

        aFileInfo = My.Computer.FileSystem.GetFileInfo(_FileName_UserRegData.ToString)

        ' This constructor does not call the parameterless one, so UserData is Nothing until
        ' deserialization succeeds. An exception here is only logged, and the Nothing check below
        ' then sends control to the rebuild branch.
        If aFileInfo.Exists Then
            Try
                Me.UserData = HandleUserData.XMLDeSerialize(Of UserData)(_FileName_UserRegData, False)
            Catch ex As Exception
                _log.WriteLogEntry(String.Format("Try to read UserReg.dat {0}", ex.Message), Logging.LogEntryType.Exception_, "")
            End Try

            If Not Me.UserData Is Nothing Then
                Get_AgentVersion(Me.UserData)

                With Me.UserData
                    .Os = CommonData.OperatingSystem.ToString
                    .RequestCode = _SoftReg.Requestkey
                    .DateLastModified = String.Format("{0:yyyy/MM/dd HH:mm:ss.ffff z}", DateTime.Now)
                    ' Get_AgentVersion has just stored this record's Agent in GlobalEnvironment,
                    ' so this copies the same string back.
                    .Agent = _GlobalEnvironment.Agent

                    ' A missing GUID is logged as "not found" and a GUID failing
                    ' ValidatingRegEx.TestGUID as "invalid". A GUID regenerated by the first check
                    ' is still tested by the second.
                    If .GUID Is Nothing Then CreateNewUserID(False)
                    If Not ValidatingRegEx.TestGUID(.GUID) Then CreateNewUserID(True)

                    _log.WriteLogEntry(CommonData.OperatingSystem.ToString, Logging.LogEntryType.Info_, "")
                    _log.WriteLogEntry("Updating data object", Logging.LogEntryType.Info_, "")
                    _log.WriteLogEntry(String.Format("Operating system version {0}", CommonData.OperatingSystem), Logging.LogEntryType.Info_, "")

                    HandleUserData.XMLSerialize(Me.UserData, _FileName_UserRegData, _log)
                End With
            Else
                _log.WriteLogEntry("An errror occured during xmlDeSerializing. UserData is nothing.", Logging.LogEntryType.Error_, "")

                Me.UserData = New UserData

                AssignDefaultDataToUserData(_SoftReg)

                HandleUserData.XMLSerialize(Me.UserData, _FileName_UserRegData, _log)

                ' Get_AgentVersion saves the record again, this time with the agent string; the Os
                ' set afterwards repeats the value AssignDefaultDataToUserData already stored.
                Get_AgentVersion(Me.UserData)

                _log.WriteLogEntry(CommonData.OperatingSystem.ToString, Logging.LogEntryType.Info_, "")

                Me.UserData.Os = CommonData.OperatingSystem.ToString

                _log.WriteLogEntry("UserDat file was created.", Logging.LogEntryType.Info_, "")

            End If
        Else
            NewUserDataFile(_SoftReg)
            ' Logging is stopped here only on the new-file path; Dispose also calls StopLogging,
            ' inside a Try that ignores failures.
            _log.StopLogging()
        End If
    End Sub

    ''' <summary>
    ''' Generates and saves a new GUID, then logs why: reason False stands for a missing user-id,
    ''' True for one that failed validation.
    ''' </summary>
    Private Sub CreateNewUserID(reason As Boolean)
        Const cFirstInstallation As Boolean = False
        Const cValidatingRegEx As Boolean = True

        Me.UserData.GUID = CommonData.Generate_GUID(_log)

        HandleUserData.XMLSerialize(Me.UserData, _FileName_UserRegData, _log)

        Select Case reason
            Case cFirstInstallation
                _log.WriteLogEntry("UserData rewrite - user-id not found", Logging.LogEntryType.Error_, "")

            Case cValidatingRegEx
                _log.WriteLogEntry("UserData rewrite - user-id invalid", Logging.LogEntryType.Error_, "")
        End Select
    End Sub

    Private Sub Get_AgentVersion(_userData As UserData)
        Dim _dsgvo_Registration As String = String.Empty
        Dim _dsgvo_Information As String = String.Empty
        Dim _dsgvo_Marketing As String = String.Empty

        Try
            _HandelDSGVO.Read_DSGVO_Data()

            _dsgvo_Registration = If(_HandelDSGVO.DataDSGVO.IsConsentRegistration, "R(x)", "R(-)")
            _dsgvo_Information = If(_HandelDSGVO.DataDSGVO.IsConsentInformation, "I(x)", "I(-)")
            _dsgvo_Marketing = If(_HandelDSGVO.DataDSGVO.IsConsentMarketing, "M(x)", "M(-)")

        Catch ex As Exception

        Finally
            _userData.Agent = String.Format("Agent {0} {1} {2} {3}", Reflection.Assembly.GetExecutingAssembly.GetName.Version, _dsgvo_Registration, _dsgvo_Information, _dsgvo_Marketing)

            _GlobalEnvironment.Agent = _userData.Agent

            HandleUserData.XMLSerialize(Me.UserData, _FileName_UserRegData, _log)
        End Try
    End Sub

    Public Property Connection As Connection
        Get
            Return _connection
        End Get
        Set(value As Connection)
            _connection = value
        End Set
    End Property

    Public ReadOnly Property FileName_UserRegData As String
        Get
            Return _FileName_UserRegData
        End Get
    End Property

    Public Property SoftReg As IHDSoftReg
        Get
            Return _SoftReg
        End Get
        Set(value As IHDSoftReg)
            _SoftReg = value
        End Set
    End Property

    Public Property UserData As UserData
        Get
            Return _UserData
        End Get
        Set(value As UserData)
            _UserData = value
        End Set
    End Property

    Public Property UserDataEx As UserDataEx
        Get
            Return _UserDataEx
        End Get
        Set(value As UserDataEx)
            _UserDataEx = value
        End Set
    End Property

    ' Flags to detect redundant calls (IDisposable)
    Private disposedValue As Boolean

    ' IDisposable
    Protected Overridable Sub Dispose(ByVal disposing As Boolean)
        ' Logging is stopped only on an explicit Dispose; disposedValue is set even when disposing
        ' is False, so later calls do nothing.
        If Not Me.disposedValue Then
            If disposing Then
                Try
                    _log.StopLogging()
                Catch ex As Exception

                End Try
            End If
        End If
        Me.disposedValue = True
    End Sub

    ' This code added by Visual Basic to correctly implement the disposable pattern.
    Public Sub Dispose() Implements IDisposable.Dispose
        ' Do not change this code.  Put cleanup code in Dispose(ByVal disposing As Boolean) above.
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub
End Class
