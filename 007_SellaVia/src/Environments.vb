Imports System.IO

''' <summary>
''' Static helpers that detect the session type and keep per-user copies of the bundled Access
''' databases.
''' </summary>
Public Class Environments
#Region " Shared public methods "
    ''' <summary>
    ''' Ermittelt die Umgebung in der die Anwendung ausgeführt würde
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function GetTypeOfRuntimeEnvironment() As String
        Dim environment As String

        ' Without a SessionName variable the session counts as local.
        If Not System.Environment.GetEnvironmentVariable("SessionName") Is Nothing Then
            ' Only the first three letters, upper-cased, are matched, e.g. "RDP-Tcp#3" gives
            ' "RDP". A value shorter than three characters makes Substring throw
            ' ArgumentOutOfRangeException.
            Dim session As String = System.Environment.GetEnvironmentVariable("SessionName").ToUpper().Substring(0, 3)
            Select Case session
                Case "ICA", "HDX"
                    environment = "Citrix"
                    Exit Select
                Case "RDP"
                    environment = "Terminal Server"
                    Exit Select
                Case "CON"
                    environment = "Local"
                    Exit Select
                ' Unknown prefixes fall back to "Local", the same as a console session.
                Case Else
                    environment = "Local"
            End Select
        Else
            environment = "Local"
        End If
        Return environment
    End Function

    ''' <summary>
    ''' Copy all access databases to defined user directory
    ''' </summary>
    ''' <param name="userConfigDirectory"></param>
    ''' <remarks></remarks>
    Public Shared Sub CopyDatabases(ByVal userConfigDirectory As String)
        ' this will copy all access databases from
        ' application directory to User applications directory.
        Dim o_Path As String() = Directory.GetFiles(New FileInfo(System.Reflection.Assembly.GetExecutingAssembly().Location).DirectoryName, "*.mdb")
        ' Files come from the folder of the executing assembly, not the working directory. A
        ' missing user file is copied; an existing one is overwritten only when its content
        ' differs. The user directory must already exist here, or File.Copy throws.
        For Each i_Str_DatabasePath As String In o_Path
            ' does user directory already exist?
            If Not File.Exists(Path.Combine(userConfigDirectory, Path.GetFileName(i_Str_DatabasePath))) Then
                ' no, file does not exist, current version will be copied to user directory.
                File.Copy(i_Str_DatabasePath, Path.Combine(userConfigDirectory, Path.GetFileName(i_Str_DatabasePath)))
            Else
                ' yes, file already exists, check is file version differs from current file
                If Not FileDiffer(i_Str_DatabasePath, Path.Combine(userConfigDirectory, Path.GetFileName(i_Str_DatabasePath))) Then
                    ' yes, a file copy will overrides the the user directory file
                    File.Copy(i_Str_DatabasePath, Path.Combine(userConfigDirectory, Path.GetFileName(i_Str_DatabasePath)), True)
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Copy all access databases to defined user directory
    ''' </summary>
    ''' <param name="userConfigDirectory"></param>
    ''' <remarks></remarks>
    Public Shared Sub CopyDatabases(ByVal userConfigDirectory As String, ByVal subFolder As String)
        ' The same sub-folder name is used under the user directory and under the assembly folder.
        userConfigDirectory = Path.Combine(userConfigDirectory, subFolder)
        ' in case the sug folder not exist create one
        If Not Directory.Exists(userConfigDirectory) Then
            Directory.CreateDirectory(userConfigDirectory)
        End If
        ' Directory.GetFiles throws DirectoryNotFoundException when this sub-folder is missing
        ' next to the assembly.
        Dim o_Path As String() = Directory.GetFiles(Path.Combine(New FileInfo(System.Reflection.Assembly.GetExecutingAssembly().Location).DirectoryName, subFolder), "*.mdb")
        ' this will copy all access databases from
        ' application directory to User applications directory.
        For Each i_Str_DatabasePath As String In o_Path
            ' does user directory already exist?
            If Not File.Exists(Path.Combine(userConfigDirectory, Path.GetFileName(i_Str_DatabasePath))) Then
                ' no, file does not exist, current version will be copied to user directory.
                File.Copy(i_Str_DatabasePath, Path.Combine(userConfigDirectory, Path.GetFileName(i_Str_DatabasePath)))
            Else
                ' yes, file already exists, check is file version differs from current file
                If Not FileDiffer(i_Str_DatabasePath, Path.Combine(userConfigDirectory, Path.GetFileName(i_Str_DatabasePath))) Then
                    ' yes, a file copy will overrides the the user directory file
                    File.Copy(i_Str_DatabasePath, Path.Combine(userConfigDirectory, Path.GetFileName(i_Str_DatabasePath)), True)
                End If
            End If
        Next
    End Sub

#Region " File Differ "
    ''' <summary>
    ''' Returns True when both files have identical content and False when they differ, so callers
    ''' copy on False. Both paths must exist, otherwise ArgumentException is thrown.
    ''' </summary>
    Private Shared Function FileDiffer(ByVal p_FileA As String, ByVal p_FileB As String) As Boolean
        Dim rtnValue As Boolean = True
        Dim fileInfoA As FileInfo = Nothing
        Dim fileInfoB As FileInfo = Nothing
        ' VB array bounds are inclusive, so each buffer holds 128 bytes.
        Dim PartA() As Byte = New Byte(127) {}
        Dim partB() As Byte = New Byte(127) {}
        Dim bytesRead As Integer = 0

        ' Make sure both files exist.  Throw an error if not.
        If Not File.Exists(p_FileA) Then
            Throw New ArgumentException(String.Format("Die Datei '{0}' konnte nicht gefunden werden", p_FileA), "p_FileA")
        End If

        If Not File.Exists(p_FileB) Then
            Throw New ArgumentException(String.Format("Die Datei '{0}' konnte nicht gefunden werden", p_FileB), "p_FileB")
        End If

        ' Check the lengths.  If they are not the same,
        ' the files cannot be equal.
        fileInfoA = New FileInfo(p_FileA)
        fileInfoB = New FileInfo(p_FileB)

        ' Different lengths decide the result without opening either file.
        If fileInfoA.Length = fileInfoB.Length Then

            ' Both files are the same size.
            ' We have to look further.

            ' Open both files
            Using readerA = New BinaryReader(File.OpenRead(p_FileA))
                Using readerB = New BinaryReader(File.OpenRead(p_FileB))

                    ' Compare every set of bytes in the file.
                    While InlineAssignHelper(bytesRead, readerA.Read(PartA, 0, PartA.Length)) > 0

                        ' Read the same number of bytes from the other file.
                        readerB.Read(partB, 0, partB.Length)

                        ' Compare the sets of bytes
                        For i = 0 To System.Math.Min(PartA.Length, bytesRead) - 1

                            ' Only the bytes read in this pass are compared; a 300-byte file is
                            ' read as 128, 128 and 44 bytes.
                            If PartA(i) <> partB(i) Then
                                ' we found a difference,
                                ' return false and jump out of the loop.
                                rtnValue = False
                                Exit For
                            End If
                        Next i

                        ' If the files differ, exit the loop.
                        If Not rtnValue Then
                            Exit While
                        End If
                    End While

                End Using
            End Using
        Else

            'Files differ in size.
            rtnValue = False

        End If

        Return rtnValue
    End Function

    ''' <summary>
    ''' VB has no assignment expression, so this stores the read count and also returns it for the
    ''' While test.
    ''' </summary>
    Private Shared Function InlineAssignHelper(Of T)(ByRef target As T, ByVal value As T) As T
        target = value
        Return value
    End Function
#End Region
#End Region
End Class
