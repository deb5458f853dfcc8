''' <summary>
''' Shows the offline registration request text and lets the user save it to a fixed-name text file
''' in a folder they pick. The constructor fills the text box, and showing the form appends the
''' registration email address to the label. Saving writes the text, checks the resulting file,
''' records the outcome and closes the form. Callers read Saved and FilePath after the form closes.
''' </summary>
Public Class frmDataTextRequest
    Private _log As Logging = Logging.GetInstance()
    Private _EmailText As String = String.Empty
    Private Const _FileName As String = "Dalnono Offline Registration Request.txt"
    Private _Saved As Boolean
    Private _FilePath As String = String.Empty
    Public Sub New(ByVal EmailText As String)

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Me.Text = String.Format(" {0}", My.Resources.Msg_OfflineRegistrationRequestTitle)
        _EmailText = EmailText
        ' The box shows a trimmed copy, but the untrimmed _EmailText is what gets written to the
        ' file.
        txtEmailBody.Text = _EmailText.ToString.Trim

    End Sub

    Protected Overrides Sub OnShown(e As EventArgs)
        MyBase.OnShown(e)
        ' Clears the selection so the request text is not highlighted when the form appears.
        txtEmailBody.SelectionLength = 0
        Label1.Text &= String.Format("{0}{1}", Environment.NewLine, GlobalEnvironment.emailDalnonoSoftwareRegistration)
    End Sub


    Private Sub btnSaveToFile_Click(sender As Object, e As EventArgs) Handles btnSaveToFile.Click
        FolderBrowserDialog.SelectedPath = Environment.GetFolderPath(Environment.SpecialFolder.Desktop)
        If FolderBrowserDialog.ShowDialog() = DialogResult.OK Then
            ' The file name is fixed, so a file with that name already in the folder is
            ' overwritten.
            _FilePath = String.Format("{0}\{1}", FolderBrowserDialog.SelectedPath, _FileName)
            _log.WriteLogEntry(String.Format("Offline Request file path {0}", _FilePath), Logging.LogEntryType.Info_, "")
            Try
                My.Computer.FileSystem.WriteAllText(_FilePath, _EmailText, False)
            Catch ex As Exception
                _log.WriteLogEntry(String.Format("Offline Request file failed {0}", ex.Message), Logging.LogEntryType.Exception_, "")
            End Try
        End If
        ' This also runs when the dialog is cancelled; _FilePath is then still empty, so Saved
        ' becomes False.
        _Saved = CheckOutputFileOk()
        _log.WriteLogEntry(String.Format("Offline Request file saved = {0}", _Saved), Logging.LogEntryType.Info_, "")
        Me.Close()
    End Sub
    Private Function CheckOutputFileOk() As Boolean
        ' A file of 100 bytes or fewer counts as not saved: a 100-byte file gives False and a
        ' 101-byte file gives True.
        If String.IsNullOrEmpty(_FilePath) OrElse My.Computer.FileSystem.FileExists(_FilePath) = False OrElse My.Computer.FileSystem.GetFileInfo(_FilePath).Length <= 100 Then
            Return False
        Else
            Return True
        End If
    End Function

    ''' <summary>
    ''' Empty unless the user picked a folder.
    ''' </summary>
    Public ReadOnly Property FilePath As String
        Get
            Return _FilePath
        End Get
    End Property
    Public ReadOnly Property Saved As Boolean
        Get
            Return _Saved
        End Get
    End Property
End Class
