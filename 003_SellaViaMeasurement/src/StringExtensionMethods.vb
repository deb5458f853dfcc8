''' <summary>
''' Replaces only the first occurrence of search in text, returning text unchanged when search is
''' not found.
''' </summary>
Public Module StringExtensionMethods
    Function ReplaceFirst(text As String, search As String, replace As String) As String

        Dim pos = text.IndexOf(search)
        If pos < 0 Then
            Return text
        End If
        Return text.Substring(0, pos) & replace & text.Substring(pos + search.Length)

    End Function
End Module
