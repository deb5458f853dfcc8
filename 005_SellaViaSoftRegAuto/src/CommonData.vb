' Holds shared settings and helpers for registration: the webservice address chosen by the IsTest
' and IsLocal flags, the help file path, MD5 hashing of text and files, a short description of the
' operating system, and GUID generation. IsTest and IsLocal must be set before WebserviceUrl is
' read, because the getter checks them on every access and logs the address it picks.
Imports System
Imports System.Globalization
Imports System.IO
Imports System.Management.ManagementObject
Imports System.Security.Cryptography
Imports System.Text
Imports System.Threading

Public Class CommonData
    Private _Culture As CultureInfo
    Private Shared _isTest As Boolean
    Private Shared _isLocal As Boolean
    ''' <summary>
    ''' Read once from the application settings when the type is first used.
    ''' </summary>
    Private Shared _WebserviceUrl As String = My.Settings.WebserviceUrl
    Private Shared _WebServiceUrl_Test As String = "http://test.dalnono-software.example/register"
    Private Shared _WebServiceUrl_localhost As String = "http://dalnono.localhost:8888/register"
    Private Shared ReadOnly _MessageBoxCaption As String = My.Resources.MsgBoxCaption_AutomSoftwareRegistration
    Shared _PackageNameForInstallation As String = "ORSO-V"

#Region "Properties"

    Public Shared ReadOnly Property HelpNamespace_Registration As String
        Get
            Dim value As String
            ' For an assembly in C:\App this gives C:\App\Help\Registration_DE.chm.
            value = String.Format("{0}\", New FileInfo(System.Reflection.Assembly.GetExecutingAssembly.Location).DirectoryName)
            value &= "Help\"
            If System.Threading.Thread.CurrentThread.CurrentUICulture.Name.StartsWith("de") Then
                value &= "Registration_DE.chm"
            Else
                value &= "Registration_DE.chm"
            End If
            Return value
        End Get
    End Property

#End Region

#Region "Functions"

    Public Shared Function GetMD5Hash(ByVal _Text As String) As String

        ' Null or empty text returns an empty string, not the hash of zero bytes.
        If String.IsNullOrEmpty(_Text) Then
            Return String.Empty
        Else
            Dim md5 As MD5CryptoServiceProvider = New MD5CryptoServiceProvider
            Dim md5Byte As Byte()
            ' Encoding.Default depends on the system code page, so the same text can hash
            ' differently on other machines.
            md5Byte = md5.ComputeHash(Encoding.Default.GetBytes(_Text))
            ' The result keeps the hyphens, as in "9E-10-…", 47 characters in all, unlike
            ' MD5FileHash, which removes them.
            Dim Result As String = BitConverter.ToString(md5Byte)

            Return Result

        End If

    End Function

    Public Shared Function MD5FileHash(ByVal _FileName As String) As String
        ' Calculate MD5 Hash

        Dim md5 As New MD5CryptoServiceProvider()
        Dim stream As FileStream
        Try
            ' A missing, locked or unreadable file falls to the Catch and gives an empty string.
            stream = New FileStream(_FileName, FileMode.Open, FileAccess.Read, FileShare.Read, 8192)
            md5.ComputeHash(stream)
            stream.Close()

            ' Gives 32 uppercase hex characters with the hyphens removed.
            Return Replace(BitConverter.ToString(md5.Hash), "-", String.Empty)
        Catch
            Return String.Empty
        End Try

    End Function

#End Region

#Region "GetterSetter"
    Public Shared Property IsTest() As Boolean
        Get
            Return _isTest
        End Get
        Set(ByVal value As Boolean)
            _isTest = value
        End Set

    End Property

    Public Shared Property IsLocal() As Boolean
        Get
            Return _isLocal
        End Get
        Set(value As Boolean)
            _isLocal = value
        End Set
    End Property

    Public Shared Shadows ReadOnly Property MessageBoxCaption() As String
        Get
            Return _MessageBoxCaption
        End Get
    End Property

    Public Shared ReadOnly Property PackageNameForInstallation As String
        Get
            Return _PackageNameForInstallation
        End Get
    End Property

    Public Shared ReadOnly Property WebserviceUrl() As String
        Get
            Dim UseLocalAddress As Boolean = True
            Dim value As String
            Dim log As Logging = Logging.GetInstance
            ' When IsTest is False, the settings address is used whatever IsLocal holds. When it
            ' is True, IsLocal picks the localhost address over the test server.
            Select Case IsTest
                Case False
                    log.WriteLogEntry($"Assign webservice address to {_WebserviceUrl}")
                    value = _WebserviceUrl
                Case True
                    Select Case IsLocal
                        Case UseLocalAddress
                            log.WriteLogEntry($"Get webservice address for test {_WebServiceUrl_localhost}")
                            value = _WebServiceUrl_localhost
                        Case Else
                            log.WriteLogEntry($"Get webservice address for test {_WebServiceUrl_Test}")
                            value = _WebServiceUrl_Test
                    End Select

            End Select
            Return value
        End Get
    End Property
    Public ReadOnly Property Culture As CultureInfo
        Get
            ' Reads the current thread's UI culture on each access, so the value follows later
            ' culture changes.
            _Culture = Thread.CurrentThread.CurrentUICulture
            Return _Culture
        End Get
    End Property

#End Region

    Public Shared RegCode As String

    Public Shared RegGeneralKey As String

    Enum Gender
        male
        female
        none
    End Enum

    Public Shared Function OperatingSystem() As String
        Dim OS As String = String.Empty
        Dim versie As OSVersionInfo
        Dim RV1 As String = String.Empty

        Try
            versie = New OSVersionInfo
            If versie.System_Version.StartsWith("6.3") Or versie.System_Version.StartsWith("10.") Then
                ' The result has the form "<WindowsOS> - <runtime version>".
                OS = $"{versie.WindowsOS} - {Environment.Version.ToString}"
            Else
                OS = $"{versie.WindowsOS} - {Environment.Version.ToString}"
            End If
            versie.Dispose()
            ' Exit Try still runs the Finally block, which shortens the name.
            Exit Try
        Catch ex As Exception
            ' On failure a message box is shown and OS stays empty, so the Finally block returns a
            ' single space.
            MessageBox.Show($"{Environment.NewLine}{ex.Message}{Environment.NewLine}", $"DALNONO Software Registration - {ex.GetType}", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' For example, "Microsoft Windows 7 Service Pack 1 - 4.0.30319" becomes "Windows 7
            ' Service Pack 1 - 4.0.30319", then "Win 7 Service Pack 1 …", then "Win 7 SP 1 -
            ' 4.0.30319".
            If Not String.IsNullOrEmpty(OS) Then
                OS = Replace(OS, "Microsoft", "").Trim
                OS = Replace(OS, "Windows", "Win").Trim
                RV1 = Replace(OS, "Service Pack", "SP").Trim
            Else
                RV1 = " "
            End If

        End Try
        Return RV1

    End Function

    Public Shared Function Generate_GUID(_log As Logging) As String
        _log.WriteLogEntry("Generate new User-ID", Logging.LogEntryType.Info_)
        ' Gives 36 uppercase characters in the hyphenated GUID form.
        Return Convert.ToString(Guid.NewGuid()).ToUpper
    End Function

End Class
