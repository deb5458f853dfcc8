Option Explicit On
Imports System.IO

''' <summary>
''' The program's settings store: one plain text file per user, with [Section] lines and
''' Key=Value lines below them. Load("", "Default") reads Setting\Default.ini in the program
''' folder; Save writes the whole store back. Values are kept as the strings the callers give.
''' </summary>
Public NotInheritable Class Setting
    Private Shared _FileName As String = String.Empty
    Private Shared _Sections As New Dictionary(Of String, Dictionary(Of String, String))(StringComparer.OrdinalIgnoreCase)

    Private Sub New()
    End Sub

    ''' <summary>
    ''' Reads the file of the user. An empty Path means the folder Setting under the program folder.
    ''' </summary>
    Public Shared Sub Load(ByVal Path As String, ByVal User As String)
        If Path = "" Then Path = Application.StartupPath & "\Setting\"
        _FileName = System.IO.Path.Combine(Path, User & ".ini")
        _Sections.Clear()
        If Not File.Exists(_FileName) Then Exit Sub
        Dim values As Dictionary(Of String, String) = Nothing
        For Each line As String In File.ReadAllLines(_FileName)
            If line.StartsWith("[") AndAlso line.EndsWith("]") Then
                values = GetSection(line.Substring(1, line.Length - 2))
            ElseIf values IsNot Nothing AndAlso line.Contains("=") Then
                values(line.Substring(0, line.IndexOf("="c))) = line.Substring(line.IndexOf("="c) + 1)
            End If
        Next
    End Sub

    Public Shared Sub Save()
        Dim text As New System.Text.StringBuilder
        For Each section In _Sections
            text.AppendLine("[" & section.Key & "]")
            For Each value In section.Value
                text.AppendLine(value.Key & "=" & value.Value)
            Next
        Next
        Directory.CreateDirectory(System.IO.Path.GetDirectoryName(_FileName))
        File.WriteAllText(_FileName, text.ToString)
    End Sub

    ''' <summary>
    ''' The stored text, or DefaultValue when the key was never set.
    ''' </summary>
    Public Shared Function GetValue(ByVal Section As String, ByVal Key As String, ByVal DefaultValue As Object) As Object
        Dim value As String = Nothing
        If _Sections.ContainsKey(Section) AndAlso _Sections(Section).TryGetValue(Key, value) Then Return value
        Return DefaultValue
    End Function

    Public Shared Function GetValue(Of T)(ByVal Section As String, ByVal Key As String, ByVal DefaultValue As T) As T
        Return CType(Convert.ChangeType(GetValue(Section, Key, CObj(DefaultValue)), GetType(T)), T)
    End Function

    Public Shared Sub SetValue(ByVal Section As String, ByVal Key As String, ByVal Value As String)
        GetSection(Section)(Key) = Value
    End Sub

    Private Shared Function GetSection(ByVal Section As String) As Dictionary(Of String, String)
        If Not _Sections.ContainsKey(Section) Then _Sections.Add(Section, New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase))
        Return _Sections(Section)
    End Function
End Class
