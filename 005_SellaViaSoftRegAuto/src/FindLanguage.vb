Imports System.IO
Imports System.Reflection

''' <summary>
''' Lists candidate language folder names below the folder of the executing assembly.
''' </summary>
Public Class FindLanguage


#Region " Declaration "

  Private _Result As List(Of String)

#End Region

#Region " CTOR "

  Public Sub New()

    _Result = New List(Of String)
    _Result.Clear()

    Dim strExeFilePath As String = Assembly.GetExecutingAssembly().Location
    Dim strWorkPath As String = New FileInfo(strExeFilePath).DirectoryName

    _Result = GetAllFiles(strWorkPath)

  End Sub

#End Region

#Region " Functions and Subs "

  ''' <summary>
  ''' Walks all subfolders depth-first with an explicit stack. The match tests the folder's own
  ''' name, so "...\de-DE" yields "de-DE" and "...\es" yields "es"; a name that is no culture, such
  ''' as "win-x64", yields nothing. A folder that cannot be read throws out of the constructor.
  ''' </summary>
  Private Function GetAllFiles(path As String) As List(Of String)

    Dim result As List(Of String) = New List(Of String)
    Dim stack = New Stack(Of String)()
    '
    stack.Push(path)
    '

    While stack.Any()

      Dim dir As String = stack.Pop()

      For Each d As String In Directory.GetDirectories(dir)

        Dim name As String = IO.Path.GetFileName(d)
        If (name.Contains("-") Or name = "ru" Or name = "es") AndAlso Globalization.CultureInfo.GetCultures(Globalization.CultureTypes.AllCultures).Any(Function(c) c.Name = name) Then

          result.Add(d.Substring(d.LastIndexOf("\") + 1))

        End If

        stack.Push(d)

      Next

    End While
    '
    Return result

  End Function

#End Region

#Region " Properties "

  Public ReadOnly Property Result As List(Of String)
    Get
      Return _Result
    End Get
  End Property

#End Region

End Class
