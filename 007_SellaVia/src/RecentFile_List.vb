' Keeps a most-recent-first list of file paths as numbered, clickable entries in a menu, stored
' through Setting under a caller-chosen section name. The constructor inserts a separator and nine
' menu items after a given position. It then loads the saved paths, replaying them through Add so
' that the saved order is rebuilt. Slot 0 of both arrays belongs to the separator, and paths with
' their items use slots 1 to MaxCount, at most nine. Clicking an item raises Click with its path,
' and Save writes the list back.
Option Explicit On
Imports System.Windows.Forms
Public Class RecentFile_List
    Implements IRecentFileList
    Private m_MaxCount As Byte ' Zahl der letzten Dokumenten

    Private m_FileList(9) As String             'Pfad der letzen Dokumente
    Private m_mnuItemFileList(9) As ToolStripItem 'MenuItems der letzen Dokumente
    ''' <summary>
    ''' Number of slots from 1 upward that hold paths; Add never lets it exceed m_MaxCount.
    ''' </summary>
    Private m_Count As Integer               'Anzahl der Dokumente in der Liste
    Private m_Recent_File_List As String

    Public Event Click(ByVal FileName As String) Implements IRecentFileList.Click

    Public Property MaxCount As Byte Implements IRecentFileList.MaxCount
        Get
            Return m_MaxCount
        End Get
        Set(value As Byte)
        End Set
    End Property

    ''' <summary>
    ''' Index 0 holds the separator, which is not a ToolStripMenuItem, so the usable indices are 1
    ''' to 9.
    ''' </summary>
    Default Public ReadOnly Property MnuItem(ByVal Index As Byte) As ToolStripMenuItem
        Get
            Return CType(m_mnuItemFileList(Index), ToolStripMenuItem)
        End Get
    End Property

    Public Sub New(ByRef MnuItem As ToolStripMenuItem, ByRef InsertmnuItem As ToolStripMenuItem, Optional MaxFiles As Byte = 5, Optional Recent_File_List As String = "Recent_File_List")
        ' Inserts just after InsertmnuItem. If that item is not in the drop-down, IndexOf gives −1
        ' and the entries go to the top.
        Me.New(MnuItem, MnuItem.DropDownItems.IndexOf(InsertmnuItem) + 1, MaxFiles, Recent_File_List)
    End Sub

    Public Sub New(ByRef MnuItem As ToolStripMenuItem, ByVal InsertItemIndex As Integer, Optional MaxFiles As Byte = 5, Optional Recent_File_List As String = "Recent_File_List")
        Dim i As Integer
        m_Recent_File_List = Recent_File_List 'Der Setting Text-Wert indem die Files gespeichert sind
        m_MaxCount = MaxFiles
        ' Capped at nine because the arrays have only slots 1 to 9 for entries.
        If m_MaxCount > 9 Then m_MaxCount = 9
        m_mnuItemFileList(0) = New ToolStripSeparator
        MnuItem.DropDownItems.Insert(InsertItemIndex, m_mnuItemFileList(0))

        ' All nine items are created regardless of MaxCount. Load hides them and Add shows only
        ' those in use.
        For i = 1 To m_mnuItemFileList.GetUpperBound(0)
            m_mnuItemFileList(i) = New ToolStripMenuItem(i.ToString & " File", Nothing, AddressOf m_mnuItemFileList_Click)
            MnuItem.DropDownItems.Insert(InsertItemIndex + i, m_mnuItemFileList(i))
        Next
        Load()
    End Sub

    ''' <summary>
    ''' Finds the clicked item's slot by reference and raises Click with the path in the same slot.
    ''' </summary>
    Private Sub m_mnuItemFileList_Click(sender As Object, e As EventArgs)
        Dim i As Integer
        For i = 1 To m_mnuItemFileList.GetUpperBound(0)
            If m_mnuItemFileList(i) Is sender Then
                RaiseEvent Click(m_FileList(i))
                Exit For
            End If
        Next
    End Sub

    Private Sub Load()
        Dim i As Integer
        Dim szTxt As String
        m_Count = 0
        For i = 0 To m_mnuItemFileList.GetUpperBound(0)
            m_mnuItemFileList(i).Visible = False
        Next
        ' Reads from the highest key down so that each Add pushes earlier paths lower, leaving
        ' File_1 on top as it was saved. Empty keys are skipped.
        For i = m_MaxCount To 1 Step -1
            szTxt = CType(Setting.GetValue(m_Recent_File_List, "File_" & i, ""), String)
            If szTxt <> "" Then
                Add(szTxt)
            End If
        Next
    End Sub

    Public Sub Add(ByVal FileName As String) Implements IRecentFileList.Add
        'Neues Dokument hinzufügen
        Dim i As Integer
        Dim FilePos = 0
        Const MaxTextLen As Byte = 50
        If FileName = "" Then Exit Sub

        'Suachen ob FileName bereits in einer Position enthalten ist
        For i = 1 To m_MaxCount
            If m_FileList(i) <> "" Then
                If FileName.ToUpper = m_FileList(i).ToUpper Then
                    FilePos = i
                End If
            End If
        Next

        If FilePos = 0 Then
            'Neues File hinzufügen
            If m_Count = 0 And m_MaxCount > 0 Then
                'Wenn kein File ListeVorhanden dann Trennzeilen eintragen
                m_mnuItemFileList(0).Visible = True
                m_mnuItemFileList(1).Visible = True
            End If
            ' Once the list is full the count stays at MaxCount, so the shift below overwrites the
            ' last slot and the oldest path drops out. Example with MaxCount 3 and [A, B, C]:
            ' adding D shifts to [A, A, B], then slot 1 takes D, giving [D, A, B].
            If m_Count < m_MaxCount Then m_Count += 1
            For i = m_Count To 2 Step -1
                'Alle vorhandene Pos. nach unten verschieben
                m_FileList(i) = m_FileList(i - 1)
                m_mnuItemFileList(i).Text = "&" & i & " " & MaxDirLen(m_FileList(i), MaxTextLen)
                m_mnuItemFileList(i).Visible = True
            Next
        Else
            'bereits vorhandene Position nach unten verschieben
            For i = FilePos To 2 Step -1
                'Alle vorhandene Pos. nach unten verschieben
                m_FileList(i) = m_FileList(i - 1)
                m_mnuItemFileList(i).Text = "&" & i & " " & MaxDirLen(m_FileList(i), MaxTextLen)
            Next
        End If
        ' With MaxCount 0 nothing is stored and no item is shown.
        If m_MaxCount > 0 Then
            m_FileList(1) = FileName
            m_mnuItemFileList(1).Text = "&" & 1 & " " & MaxDirLen(m_FileList(1), MaxTextLen)
        End If
    End Sub

    ''' <summary>
    ''' Shortens a path longer than MaxSize to its first segment, \...\, as many trailing folders as
    ''' fit, and the file name, cutting to ... if it is still too long. Example at 50:
    ''' C:\Data\Customers\Archive\Orders\Invoices\Summary_final_report.xlsx (67 characters) becomes
    ''' C:\...\Orders\Invoices\Summary_final_report.xlsx (48), since adding Archive would reach 56.
    ''' </summary>
    Private Function MaxDirLen(ByVal Pfad As String, ByVal MaxSize As Byte) As String
        'Funktion bringt Path Text auf Max-Size der übergeben wird
        'Der Pfad muss aus mindestens drei Teil Stehen, z.B. A:\Ordner\Datei.mdb  
        'Es wird immer versucht soviele Kompletten Pfade wie möglich anzuzeigen
        Dim i, x As Integer
        Dim mLen As Integer
        Dim PfadSplit() As String
        Dim m_Path As String
        Dim v As String

        v = Pfad
        If Pfad.Length > MaxSize Then
            PfadSplit = Pfad.Split("\"c)
            m_Path = PfadSplit(0) & "\...\"
            x = m_Path.Length
            m_Path = m_Path & PfadSplit(PfadSplit.GetUpperBound(0))
            For i = PfadSplit.GetUpperBound(0) - 1 To 1 Step -1
                mLen = m_Path.Length
                If mLen + PfadSplit(i).Length + 1 > MaxSize Then Exit For
                ' Each folder is inserted at x, just after \...\, ahead of those already added, so
                ' the folders keep their original order.
                m_Path = m_Path.Insert(x, PfadSplit(i) & "\")
            Next
            If m_Path.Length > MaxSize Then
                m_Path = m_Path.Substring(0, MaxSize - 3) & "..."
            End If
            v = m_Path
        End If
        Return v
    End Function

    ''' <summary>
    ''' Add changes only the in-memory list; the settings are updated only when Save is called.
    ''' </summary>
    Public Sub Save() Implements IRecentFileList.Save
        Dim i As Byte
        For i = 1 To m_MaxCount
            Setting.SetValue(m_Recent_File_List, "File_" & i, m_FileList(i))
        Next
    End Sub

End Class
