' Finds a per-program XML data file under the common application data folder, then loads it or
' starts an empty document, and makes sure a "Registration" child exists under the root. All state
' is shared, so every caller sees the same document and path. Load resolves the entry program's
' file name, builds the folder path and creates the folder if needed. It falls back to a fresh
' in-memory document when the file is missing or unreadable. The other helpers give the build
' time, the admin check, the owner of a file and the text of a file.
Imports System
Imports System.Runtime.CompilerServices
Imports System.Xml
Imports System.IO
Imports System.Text
Imports System.Security.AccessControl
Imports System.Security.Principal

''' <summary>
''' Shared state for one XML data file per entry program, kept in a subfolder of the common
''' application data folder. Load must run before FileName, PathProgramDataDalnono or the user node
''' are used.
''' </summary>
Public Class AccessFileSystem

    Private Shared _FileName As String
    Private Shared _PathProgramDataDalnono As String
    Private Shared m_UserName As String
    ''' <summary>
    ''' One document instance lives for the whole process, and each Load call replaces its content
    ''' in place.
    ''' </summary>
    Private Shared m_XMLDoc As System.Xml.XmlDocument = New System.Xml.XmlDocument
    ''' <summary>
    ''' Load sets this to the "Registration" element inside m_XMLDoc, so it stays valid only until
    ''' the next Load.
    ''' </summary>
    Private Shared m_XmlNodeUSER As System.Xml.XmlNode = Nothing

    Public Shared Function BuildDate() As DateTime
        ' Uses the file system's last write time of the executing assembly's file, so copying or
        ' touching the file changes the result.
        Dim valueDate As DateTime = IO.File.GetLastWriteTime(System.Reflection.Assembly.GetExecutingAssembly.Location)
        Return valueDate
    End Function
    Public Shared Function IsAdministrator() As Boolean

        Dim value As Boolean

            Dim wp As WindowsPrincipal = New WindowsPrincipal(System.Security.Principal.WindowsIdentity.GetCurrent)
            ' Checks the role against the current process token, so a non-elevated run of an
            ' administrator account can give False.
            value = wp.IsInRole(WindowsBuiltInRole.Administrator)
            Return value
    End Function
    ''' <summary>
    ''' Gets the file owner as string.
    ''' </summary>
    ''' <param name='RegFileName'>Name of the file.</param>
    ''' <returns>The owner of the file if it exists, "File not found" otherwise.</returns>
    Public Shared Function FileOwner(ByVal RegFileName As String, Optional _log As Logging = Nothing) As String
        Dim value As String
        Dim fileInfo As System.IO.FileInfo = My.Computer.FileSystem.GetFileInfo(RegFileName.ToString)
        ' A missing file returns the literal text "File not found", while a failed owner lookup
        ' returns an empty string, so callers must tell both apart from a real owner name.
        If fileInfo.Exists Then

            Dim AccessControl As FileSecurity = fileInfo.GetAccessControl
            Try
                ' Translating the owner SID to an account name can throw when the SID cannot be
                ' mapped, and the Catch below handles that.
                value = AccessControl.GetOwner(GetType(NTAccount)).Value.ToString
            Catch ex As Exception
                If _log IsNot Nothing Then
                    _log.WriteLogEntry(ex.Message, Logging.LogEntryType.Exception_)
                End If
                If fileInfo IsNot Nothing Then
                    fileInfo = Nothing
                End If
                value = String.Empty
            End Try
        Else
            value = "File not found"
        End If
        Return value
    End Function

    Public Shared Function GetContentOfRegistrationFile(ByVal RegFileName As String) As String
        Dim value As String
        Dim fileInfo As System.IO.FileInfo = My.Computer.FileSystem.GetFileInfo(RegFileName.ToString)
        ' A missing file and an empty file both give an empty string.
        If fileInfo.Exists Then

            Using sr As StreamReader = New StreamReader(RegFileName)
                If sr IsNot Nothing Then

                    Dim data As String = sr.ReadToEnd
                    sr.Close()
                    value = data
                Else
                    value = String.Empty
                End If
            End Using

        Else
            value = String.Empty
        End If
        Return value
    End Function

    Public Shared Sub Load()

        Try

            Dim appFI As System.IO.FileInfo
            ' GetEntryAssembly is Nothing when there is no managed entry point, and the name then
            ' falls back to "Test", which gives Test.dat.
            If System.Reflection.Assembly.GetEntryAssembly IsNot Nothing Then
                Dim uri As Uri = New Uri(System.Reflection.Assembly.GetEntryAssembly.CodeBase)
                Dim __FILE__ As String = uri.LocalPath
                ' A '#' in the path is parsed as a URI fragment and dropped from LocalPath, so it
                ' is added back. For example, C:\Apps\My#Tool.exe has LocalPath C:\Apps\My and
                ' fragment "#Tool.exe", which rebuild the full path.
                If (CBool(Not String.IsNullOrEmpty(uri.Fragment))) AndAlso uri.AbsoluteUri.Contains("file:///") Then
                    __FILE__ += uri.Fragment.Replace("/", "\")
                End If
                appFI = New System.IO.FileInfo(__FILE__)
            Else
                appFI = New System.IO.FileInfo("Test.dat")
            End If
            _FileName = Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData).Trim
            ' Makes sure the path ends in exactly one separator before the subfolder is appended.
            If _FileName.Chars(_FileName.Length - 1) <> "\" Then
                _FileName &= "\"
            End If
            _FileName &= String.Format("{0}\", "Dalnono")
            _PathProgramDataDalnono = _FileName
            If Not IO.Directory.Exists(_FileName) Then
                IO.Directory.CreateDirectory(_FileName)
            End If
            ' For example, entry program App.exe gives <CommonApplicationData>\Dalnono\App.dat.
            _FileName &= $"{appFI.Name.Replace(appFI.Extension, "")}.dat"

        Catch ex As Exception

        End Try

        m_UserName = "Registration"

        ' Load xml file 
        Try
            ' If the first block failed and _FileName is still Nothing, this line throws, and the
            ' Catch below still builds an empty document.
            If My.Computer.FileSystem.GetFileInfo(_FileName.ToString).Exists Then
                m_XMLDoc.Load(_FileName)
            Else
                AddHeaderForXMLFile()
            End If
        Catch
            ' A parse error also lands here, and the file's content is then replaced in memory by
            ' an empty root.
            AddHeaderForXMLFile()
        End Try

        ' Does user element exist? If not, create it.
        m_XmlNodeUSER = m_XMLDoc.DocumentElement.SelectSingleNode(m_UserName)
        If m_XmlNodeUSER Is Nothing Then
            ' The new element exists only in memory, and nothing in this class writes the document
            ' back to disk.
            m_XmlNodeUSER = m_XMLDoc.DocumentElement.AppendChild(m_XMLDoc.CreateElement(m_UserName))
        End If
    End Sub

    ''' <summary>
    ''' Replaces the whole document with an XML declaration and an empty DOCUMENT root, so
    ''' SelectSingleNode in Load always finds a DocumentElement.
    ''' </summary>
    Private Shared Sub AddHeaderForXMLFile()
        ' Create document header 

        ' Single quotes act as placeholders for double quotes. 
        Dim xmlString As String = "<?xml version='1.0' encoding='ISO-8859-1'?>" & _
        "<DOCUMENT ></DOCUMENT>"

        ' Replace single quotes with double quotes. 
        xmlString = xmlString.Replace("'", Chr(34))

        ' Load xml document with doc string.
        m_XMLDoc.LoadXml(xmlString)

    End Sub

    Public Shared ReadOnly Property FileName() As String
        Get
            ' This stays Nothing until Load has run.
            Return _FileName
        End Get
    End Property

    Public Shared ReadOnly Property PathProgramDataDalnono As String
        Get
            Return _PathProgramDataDalnono
        End Get
    End Property

End Class
