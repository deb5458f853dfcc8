''' <summary>
''' List of the last opened files in a menu; the entries are kept in the Setting store.
''' </summary>
Public Interface IRecentFileList
    Event Click(ByVal FileName As String)
    Property MaxCount As Byte
    Sub Add(ByVal FileName As String)
    Sub Save()
End Interface
