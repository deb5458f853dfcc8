' Helpers for the registration files: machine-wide paths under the common application data folder,
' XML reading and writing, Windows role queries and the file owner lookup. XMLSerialize deletes
' the target, recreates it and, when serialization fails, rewrites whatever it produced through
' WroteNewFile. Its results are kept in Shared flags that every caller in the process shares.
' XMLDeSerialize returns Nothing on parse errors and reports them through a ByRef flag.
Imports System.IO
Imports System.Windows.Forms
Imports System.Xml.Serialization
Imports System.ComponentModel
Imports System.Runtime.InteropServices
Imports System.Security.Principal
Imports System.Threading
Imports System.Text
Imports SellaVia.SoftReg

Public Class HandleUserData

    ''' <summary>
    ''' Hold only the last path built by the matching GetFileName method; they are recomputed on
    ''' every call.
    ''' </summary>
    Private Shared _FileName_UserRegData As String
    Private Shared _FileName_UserRegDataEx As String

    Private WithEvents _GlobalEnvironment As GlobalEnvironment

    Public Sub New()
        _GlobalEnvironment = GlobalEnvironment.GetInstance()
    End Sub

    Public Shared Function IsAdministrator() As Boolean

        Dim principal As New WindowsPrincipal(WindowsIdentity.GetCurrent())
        Return principal.IsInRole(System.Security.Principal.WindowsBuiltInRole.Administrator)

    End Function

    ''' <summary>
    ''' Returns one entry per built-in role the current user belongs to. When the role scan throws,
    ''' the exception message is the only entry.
    ''' </summary>
    Public Shared Function GetUserRole() As List(Of String)

        Dim role() As String = Nothing
        Dim MyList As New List(Of String)

        Try
            role = WindowsBuiltInRole()

        Catch ex As Exception
            MyList.Add(ex.Message)
        End Try

        If Not role Is Nothing AndAlso role.Any Then
            For Each item As String In role
                MyList.Add(item)
            Next
        End If


        Return MyList

    End Function

    ' Displays the current principal's roles. 
    Private Shared Function WindowsBuiltInRole() As String()

        ' SetPrincipalPolicy must run first so that Thread.CurrentPrincipal yields a
        ' WindowsPrincipal for the assignment below.
        Dim myDomain As AppDomain = Thread.GetDomain()
        Dim MyList As New List(Of String)

        ' Set the principal policy to WindowsPrincipal.
        myDomain.SetPrincipalPolicy(PrincipalPolicy.WindowsPrincipal)

        ' Get the principal object.
        Dim myPrincipal As WindowsPrincipal = Thread.CurrentPrincipal

        ' Loop through all defined role groups (WindowsBuiltInRole Enumeration) to check which role the Windows user belongs to.
        Dim WindowsBuiltInRoleEnums As Array = System.Enum.GetValues(GetType(System.Security.Principal.WindowsBuiltInRole))
        Dim _WindowsBuiltInRoleEnum As Object
        Dim _strMsg As String = String.Empty
        ' Walks every value of the WindowsBuiltInRole enumeration and tests membership per value,
        ' so one failing role does not stop the scan.
        For Each _WindowsBuiltInRoleEnum In WindowsBuiltInRoleEnums

            Try

                ' Store if the current Windows user is a member of this WindowsBuiltInRole
                _strMsg = $"{_WindowsBuiltInRoleEnum} - {myPrincipal.IsInRole(CType(_WindowsBuiltInRoleEnum, System.Security.Principal.WindowsBuiltInRole))}."

                ' Only roles with a True test are kept, so each normal entry reads like
                ' "Administrator - True."
                If myPrincipal.IsInRole(CType(_WindowsBuiltInRoleEnum, System.Security.Principal.WindowsBuiltInRole)) Then
                    MyList.Add(_strMsg)
                End If

            Catch
                ' A role that makes IsInRole throw is still listed, with a "Could not obtain role"
                ' text instead of a membership result.
                _strMsg = String.Format("{0}: Could not obtain role for this RID.", _WindowsBuiltInRoleEnum)
                MyList.Add(_strMsg)
            End Try

        Next

        Return MyList.ToArray

    End Function

    ''' <summary>
    ''' Each call re-resolves the folder, creating it if needed, then appends the fixed file name.
    ''' </summary>
    Public Shared Function GetFileName_UserReg_Dat() As String
        _FileName_UserRegData = GetPathForDirectoryAllUsers(_FileName_UserRegData)
        _FileName_UserRegData = _FileName_UserRegData + "UserReg.dat"
        Return _FileName_UserRegData
    End Function

    Public Shared Function GetFileName_UserRegDatEx() As String
        _FileName_UserRegDataEx = GetPathForDirectoryAllUsers(_FileName_UserRegDataEx)
        _FileName_UserRegDataEx = _FileName_UserRegDataEx + "UserRegEx.dat"
        Return _FileName_UserRegDataEx
    End Function

    ''' <summary>
    ''' The argument is replaced by the folder path, so the result is always SoftReg.log in the
    ''' shared folder.
    ''' </summary>
    Public Shared Function GetFileName_LogFile(ByVal _logFile As String) As String

        _logFile = GetPathForDirectoryAllUsers(_logFile)
        _logFile = _logFile + "SoftReg.log"
        Return _logFile
    End Function

    ''' <summary>
    ''' Same layout as the copy in HandleDSGVO: the common application data folder, a guaranteed
    ''' trailing backslash, the fixed subfolder, and the folder created when missing. Both classes
    ''' therefore resolve to one directory.
    ''' </summary>
    Private Shared Function GetPathForDirectoryAllUsers(ByVal _FileName As String) As String

        _FileName = Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData).Trim()

        If Not _FileName(_FileName.Length - 1) = "\" Then _FileName = _FileName + "\"
        _FileName = _FileName + "Dalnono\"
        If Not Directory.Exists(_FileName) Then Directory.CreateDirectory(_FileName)

        Return _FileName

    End Function

    ''' <summary>
    ''' Returns the deserialized object, or Nothing for an empty file name or a parse failure. Only
    ''' parse failures set IsException, which callers use to decide whether to rebuild the file.
    ''' </summary>
    Public Shared Function XMLDeSerialize(Of T)(ByVal FileName As String, Optional ByRef IsException As Boolean = False) As Object

        Dim result As Object = Nothing
        Dim _Log As Logging = Logging.GetInstance()

        If String.IsNullOrEmpty(FileName) Then
            _Log.WriteLogEntry($"XMLDeSerialize {FileName} The file does not exist.", Logging.LogEntryType.Error_)
            Return result
        End If

        Dim XmlSerializer As New XmlSerializer(GetType(T))
        ' The stream is opened before the Try, so a missing or locked file throws straight to the
        ' caller without setting IsException. Callers check File.Exists first.
        Dim filestream As FileStream = New FileStream(FileName, FileMode.Open, FileAccess.Read)

        Try
            result = XmlSerializer.Deserialize(filestream)
        Catch ex As InvalidOperationException
            ' Both handlers do the same thing. The inner exception text is logged because
            ' XmlSerializer wraps the actual XML error inside InvalidOperationException.
            IsException = True
            Dim Inner As String = ex?.InnerException?.ToString()
            If String.IsNullOrEmpty(Inner) Then Inner = ""
            _Log.WriteLogEntry($"XMLDeSerialize {FileName} {ex.Message} {Environment.NewLine}- {Inner}", Logging.LogEntryType.Exception_)
        Catch ex As Exception
            IsException = True
            Dim Inner As String = ex?.InnerException?.ToString()
            If String.IsNullOrEmpty(Inner) Then Inner = ""
            _Log.WriteLogEntry($"XMLDeSerialize {FileName} {ex.Message} {Environment.NewLine}- {Inner}", Logging.LogEntryType.Exception_)
        Finally
            ' Closing in Finally releases the file even after a parse error, so Read_DSGVO_Data
            ' can delete it right afterwards.
            filestream.Close()
        End Try

        Return result

    End Function

    ''' <summary>
    ''' Returns the owner as an NTAccount name, or the fixed text "File not found" when the path
    ''' does not exist.
    ''' </summary>
    Public Shared Function FileOwner(ByVal RegFileName As String) As String

        Dim ownerFile As FileInfo = My.Computer.FileSystem.GetFileInfo(RegFileName.ToString())
        If ownerFile.Exists Then
            Return ownerFile.GetAccessControl.GetOwner(GetType(System.Security.Principal.NTAccount)).Value.ToString
        Else
            Return "File not found"
        End If

    End Function

    ''' <summary>
    ''' Shown when the old file cannot be deleted before a rewrite. It adds the exception message to
    ''' the support contact text from GlobalEnvironment.
    ''' </summary>
    Private Shared Sub MsgBox_IdentityNotMappedException(ByVal ex As System.Exception)

        Dim Caption As String = "Dalnono - Software Registration"
        Dim msg As String
        msg = $"There is a problem with the access rights to the files of the DALNONO software registration. To solve the problem, please request an ""RegFix"" from our support team.{Environment.NewLine}E-mail: {GlobalEnvironment.emailDalnonoSoftwareRegistration}"
        MessageBox.Show($"{msg}{Environment.NewLine}{Environment.NewLine}{ex.Message}", Caption, MessageBoxButtons.OK, MessageBoxIcon.Error)

    End Sub

    ''' <summary>
    ''' Order: validate the name, delete the old file, create a new one, serialize, and fall back to
    ''' WroteNewFile if the write did not complete. Errors from creating the stream are not caught
    ''' here and reach the caller.
    ''' </summary>
    Public Shared Sub XMLSerialize(ByVal _Obj As Object, ByVal FileName As String, Optional _log As Logging = Nothing)

        Dim xmlSerializer As XmlSerializer
        xmlSerializer = New XmlSerializer(_Obj.GetType())
        Dim encoding As New UTF8Encoding()

        ' Stops with a log entry and an error box before touching the disk.
        If String.IsNullOrEmpty(FileName) Then
            If Not _log Is Nothing Then _log.WriteLogEntry($"XMLSerialize  - file: {FileName} failed with fileNameIsNullOrEmpty", Logging.LogEntryType.Error_)
            MessageBox.Show($"Can not write the required registration file {FileName}, caused by requested filename is nothing.{Environment.NewLine}", "Dalnono - Software Registration", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If

        If Not _Obj Is Nothing Then
            Try
                ' FileInfo.Delete does nothing when the file is absent. A delete failure is
                ' reported, and the method still goes on to try creating the file.
                My.Computer.FileSystem.GetFileInfo(FileName.ToString()).Delete()
            Catch ex As Exception
                If Not _log Is Nothing Then _log.WriteLogEntry($"XMLSerialize IsNotAdmin - file: {FileName} failed with {ex.Message}", Logging.LogEntryType.Exception_)
                MsgBox_IdentityNotMappedException(ex)
            End Try

            If Not _log Is Nothing Then _log.WriteLogEntry($"XMLSerialize FileMode.create IsAdmin {IsAdministrator()} - file: {FileName}", Logging.LogEntryType.Info_)

            ' Reset for every call that reaches the write stage, so SuccessfullyWritten describes
            ' the latest such call.
            _SuccessfullyWritten = False
            ' FileMode.Create truncates an existing file or creates a new one, so a failed
            ' Serialize can leave a partly written file.
            Using stream As FileStream = New FileStream(FileName, FileMode.Create)

                If Not xmlSerializer Is Nothing Then
                    Try
                        xmlSerializer.Serialize(stream, _Obj)
                        _SuccessfullyWritten = True
                        If Not _log Is Nothing Then _log.WriteLogEntry($"XMLSerialize FileMode.create - file: {FileName} successfully writen or created. ", Logging.LogEntryType.Info_)
                    Catch ex As DirectoryNotFoundException
                        ' Exit Sub skips the WroteNewFile fallback for this case only. The Using
                        ' block still disposes the stream.
                        _error_DirectoryNotFound = True
                        If Not _log Is Nothing Then _log.WriteLogEntry($"XMLSerialize FileMode.create - file: {FileName} failed with {ex.Message} ", Logging.LogEntryType.Exception_)
                        Exit Sub
                    Catch ex As UnauthorizedAccessException
                        _error_UnauthorizedAccessException = True
                        If Not _log Is Nothing Then _log.WriteLogEntry($"XMLSerialize FileMode.create - file: {FileName} failed with {ex.Message} ", Logging.LogEntryType.Exception_)
                    Catch ex As IOException
                        _error_IOException = True
                        If Not _log Is Nothing Then _log.WriteLogEntry($"XMLSerialize FileMode.create - file: {FileName} failed with {ex.Message} ", Logging.LogEntryType.Exception_)
                    Finally
                        stream.Close()
                    End Try
                Else
                    If Not _log Is Nothing Then _log.WriteLogEntry($"XMLSerializer is null - file: {FileName}", Logging.LogEntryType.Error_)
                End If
            End Using
            ' Runs after an UnauthorizedAccessException or IOException, or when no serializer
            ' exists. Other exception types from Serialize propagate and skip this step.
            If Not _SuccessfullyWritten Then
                WroteNewFile(FileName, _log)
            End If
        Else
            If Not _log Is Nothing Then _log.WriteLogEntry($"XMLSerialize  - file: {FileName} failed with the object data is null.", Logging.LogEntryType.Error_)
        End If

    End Sub


    ''' <summary>
    ''' Called, if a already existing file can not be overwritten. 
    ''' </summary>
    Public Shared Function WroteNewFile(FileName As String, Optional _log As Logging = Nothing) As Boolean
        ' Open the file to read from.
        Dim CopyFile As List(Of String)
        ' Reads the file line by line into memory, deletes it and writes the same lines to a new
        ' file, so the content is whatever the failed serialization left behind.
        Try
            Using sr As StreamReader = New StreamReader(FileName)
                'Read the first line of text.
                Dim s = sr.ReadLine()
                CopyFile = New List(Of String)
                'Continue to read until you reach end of file.
                Do While (Not s Is Nothing)
                    CopyFile.Add(s)
                    'Read the next line.
                    s = sr.ReadLine()
                Loop
                'close the file.
                sr.Close()
            End Using

            My.Computer.FileSystem.GetFileInfo(FileName.ToString()).Delete()
            ' StreamWriter writes UTF-8 by default and ends every line with a newline, including
            ' the last one.
            Using sw As StreamWriter = New StreamWriter(FileName)
                For Each line In CopyFile
                    sw.WriteLine(line)
                Next
                sw.Close()
            End Using

            ' The return value is inverted: False means the copy succeeded and True means it
            ' failed and was logged. XMLSerialize ignores it.
            Return False
        Catch ex As Exception
            If Not _log Is Nothing Then _log.WriteLogEntry($"XMLSerialize.WroteNewFile - file: {FileName} failed with {ex.Message} ", Logging.LogEntryType.Exception_)
            Return True
        End Try
    End Function

    ''' <summary>
    ''' These error flags are Shared across all calls and are only set to True inside XMLSerialize.
    ''' </summary>
    Private Shared _error_DirectoryNotFound As Boolean
    ''' <summary>
    ''' Once any XMLSerialize call in the process has hit DirectoryNotFoundException, this stays
    ''' True even after later successful writes.
    ''' </summary>
    Public Shared ReadOnly Property Error_DirectoryNotFound() As Boolean
        Get
            Return _error_DirectoryNotFound
        End Get
    End Property

    Private Shared _error_UnauthorizedAccessException As Boolean
    Public Shared ReadOnly Property Error_UnauthorizedAccessException() As Boolean
        Get
            Return _error_UnauthorizedAccessException
        End Get
    End Property

    Private Shared _error_IOException As Boolean

    Private Shared _SuccessfullyWritten As Boolean
    ''' <summary>
    ''' Reports whether the most recent XMLSerialize call that reached the write stage finished
    ''' Serialize without a caught exception. Calls that stop earlier leave the previous value
    ''' unchanged.
    ''' </summary>
    Public Shared ReadOnly Property SuccessfullyWritten() As Boolean
        Get
            Return _SuccessfullyWritten
        End Get
    End Property


    Private Shared _IsInRole As String

End Class
