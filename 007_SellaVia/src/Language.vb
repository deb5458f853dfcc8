Option Explicit On
Imports System.IO

''' <summary>
''' The language tables of the program. Init names the folder and base name of the tables; each
''' language has its own text file (base name plus FileExtension, e.g. Language-BRA.GER) with one
''' [Section] per form or topic and Key=Value lines. Load adds the strings of a section, GetString
''' hands them out and Clear drops them again. A language without a file is not available.
''' </summary>
Public Class Language
    ''' <summary>
    ''' The numbering starts at 1; the last name is no language and is never offered.
    ''' </summary>
    Public Enum eLanguage
        German = 1
        English
        UK
        French
        None
    End Enum

    Private Shared ReadOnly _Extensions() As String = {".GER", ".ENG", ".UK", ".FRA"}
    Private Shared ReadOnly _Names() As String = {"Deutsch", "English", "English (UK)", "Français"}
    Private Shared _Obj As New Language
    Private Shared _Folder As String = String.Empty
    Private Shared _BaseName As String = String.Empty
    Private Shared _HelpFolder As String = String.Empty
    Private Shared _HelpBaseName As String = String.Empty
    Private Shared _Current As eLanguage = eLanguage.German
    Private Shared _Table As New Dictionary(Of String, Dictionary(Of String, String))(StringComparer.OrdinalIgnoreCase)
    Private _Strings As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)

    Public Event Changed(ByVal Sender As Object, ByVal e As EventArgs)

    Public Shared ReadOnly Property Obj As Language
        Get
            Return _Obj
        End Get
    End Property

    Public Sub Init(ByVal Folder As String, ByVal BaseName As String)
        _Folder = Folder
        _BaseName = BaseName
        ReadTable()
    End Sub

    Public Sub InitHelp(ByVal Folder As String, ByVal BaseName As String)
        _HelpFolder = Folder
        _HelpBaseName = BaseName
    End Sub

    ''' <summary>
    ''' Adds the strings of a section to those already loaded; a key loaded again takes the new text.
    ''' </summary>
    Public Sub Load(ByVal Section As String)
        If Not _Table.ContainsKey(Section) Then Exit Sub
        For Each item In _Table(Section)
            _Strings(item.Key) = item.Value
        Next
    End Sub

    Public Sub Clear()
        _Strings.Clear()
    End Sub

    ''' <summary>
    ''' A key that is not loaded returns the key itself.
    ''' </summary>
    Public Function GetString(ByVal Key As String) As String
        Return GetString(Key, Key)
    End Function

    Public Function GetString(ByVal Key As String, ByVal DefaultText As String) As String
        Dim text As String = Nothing
        If _Strings.TryGetValue(Key, text) Then Return text
        Return DefaultText
    End Function

    Public Sub SetLanguage(ByVal NewLanguage As eLanguage, Optional ByVal RaiseChanged As Boolean = True)
        _Current = NewLanguage
        If _BaseName <> "" Then ReadTable()
        If RaiseChanged Then _Obj.OnChanged()
    End Sub

    Private Sub OnChanged()
        RaiseEvent Changed(Me, EventArgs.Empty)
    End Sub

    Public ReadOnly Property NationalLanguage As eLanguage
        Get
            Return _Current
        End Get
    End Property

    ''' <summary>
    ''' Index is zero-based: 0 is German.
    ''' </summary>
    Public Function IsAvailabl(ByVal Index As Integer) As Boolean
        Return Index < _Extensions.Length AndAlso File.Exists(_Folder & _BaseName & _Extensions(Index))
    End Function

    Public Function GetLanguageName(ByVal Index As Integer) As String
        Return _Names(Index)
    End Function

    Public ReadOnly Property FileExtension As String
        Get
            Return FileExtensionOf(_Current)
        End Get
    End Property

    ''' <summary>
    ''' The help page of the current language, e.g. Help\HLPBRA_GER.htm.
    ''' </summary>
    Public ReadOnly Property HelpFile As String
        Get
            Return _HelpFolder & _HelpBaseName & FileExtension.Replace("."c, "_"c) & ".htm"
        End Get
    End Property

    Public ReadOnly Property ErrorStr As String
        Get
            Return GetTableString("Error")
        End Get
    End Property

    Public ReadOnly Property CommentStr As String
        Get
            Return GetTableString("Comment")
        End Get
    End Property

    Private Shared Function GetTableString(ByVal Key As String) As String
        Dim text As String = Key
        If _Table.ContainsKey("Language") Then _Table("Language").TryGetValue(Key, text)
        Return text
    End Function

    Private Shared Sub ReadTable()
        _Table.Clear()
        Dim fileName As String = _Folder & _BaseName & FileExtensionOf(_Current)
        If Not File.Exists(fileName) Then Exit Sub
        Dim values As Dictionary(Of String, String) = Nothing
        For Each line As String In File.ReadAllLines(fileName, System.Text.Encoding.UTF8)
            If line.StartsWith("[") AndAlso line.EndsWith("]") Then
                values = New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
                _Table(line.Substring(1, line.Length - 2)) = values
            ElseIf values IsNot Nothing AndAlso Not line.StartsWith(";") AndAlso line.Contains("=") Then
                values(line.Substring(0, line.IndexOf("="c))) = line.Substring(line.IndexOf("="c) + 1)
            End If
        Next
    End Sub

    Private Shared Function FileExtensionOf(ByVal Lang As eLanguage) As String
        Return _Extensions(Lang - 1)
    End Function
End Class
