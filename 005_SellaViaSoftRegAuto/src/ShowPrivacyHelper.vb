Imports System.Globalization
Imports System.IO
Imports System.Reflection
Imports System.Threading

''' <summary>
''' All work happens in the constructor: offline shows the local dialog, online opens the privacy
''' page in the browser.
''' </summary>
Public Class ShowPrivacyHelper
    Implements IDisposable

    Private _Connection As Connection = New Connection()
    Dim _list As List(Of WebLink) = Nothing
    Private WithEvents _HandelDSGVO As HandleDSGVO = HandleDSGVO.GetInstance()
    Private _FileNameWebLinks As String = String.Empty


    Private Sub DetermineIsOnline()
        Dim ResultOnline As Boolean = True

        ' Case ResultOnline matches True; the local is never changed.
        Select Case _Connection.IsOnline
            Case False
                ' User Information Message Box Show Offline
                ShowLocalfrmDataPrivacy()
            Case ResultOnline
                _FileNameWebLinks = HandleDSGVO.GetFilename_WebLinkList()
                If Not File.Exists(_FileNameWebLinks) Then
                    ' Not exist therefore on the fly built the WebLinkList and Wrote
                    BuildWebLinkList()
                Else
                    Dim obj = New WebLinkList
                    ' If the stored text is Nothing or not a valid version string, it is treated
                    ' as older than the program so the list is rebuilt and rewritten.
                    Dim _VersionFromFile As Version = Nothing
                    If Not Version.TryParse(obj.ReadFromFile(), _VersionFromFile) Then _VersionFromFile = New Version(0, 0)
                    Dim _CurVersion = Assembly.GetExecutingAssembly.GetName().Version
                    Select Case _VersionFromFile.CompareTo(_CurVersion)
                        ' Stored list is older than the program: rebuild and rewrite the file.
                        Case Is < 0
                            ' Anpassung File ist älter als Programmversion
                            obj.BuildLinkList()
                            _list = _list
                            _list = GetLinkList(obj)
                            obj.Build()
                        ' Same version: the list is rebuilt in memory and the file is left as is.
                        Case Is = 0
                            ' nur neu herstellen von BinaryDateiinhalt
                            obj.BuildLinkList()
                            ' VB names are case-insensitive; _List and _list are the same field.
                            _List = GetLinkList(obj)
                        ' Stored version is newer: the file contents are used as read.
                        Case Else
                            ' Datei ausgeben
                            obj.ReadFromFile()
                            _List = GetLinkList(obj)
                    End Select
                End If
                ' Every online path sets _list before this call.
                CallWebSiteForPrivacyPolicy()
        End Select
    End Sub

    Private Function GetLinkList(_WebLinks As WebLinkList) As List(Of WebLink)
        _list = _WebLinks.ListWebLinks
        Return _list
    End Function

    Private Sub BuildWebLinkList()
        Dim obj = New WebLinkList
        obj.BuildLinkList()
        _List = obj.ListWebLinks
        obj.Build()
    End Sub

    Private Sub CallWebSiteForPrivacyPolicy()
        ' Matching uses the UI culture, not the formatting culture.
        Dim cultureInfo As CultureInfo = Thread.CurrentThread.CurrentUICulture
        ' Any exception, including a failed browser launch or a null list, falls back to the local
        ' dialog.
        Try
            ' Exact Culture name exist in List
            For Each _Link As WebLink In _List
                If _Link.CultureName.Equals(cultureInfo.Name) Then
                    ' On .NET Framework, Process.Start with a URL goes through the shell and opens
                    ' the default browser.
                    Process.Start(_Link.Link)
                    Return
                End If
            Next
            ' Special Neutral Culture e.g. "de" or "en" check exist in List and call specific weblink
            For Each _Link As WebLink In _list
                ' Only es, ru and zh have a prefix fallback; other neutral or unlisted cultures
                ' such as plain "de" get the default page.
                If cultureInfo.Name.StartsWith("es") AndAlso _Link.CultureName.StartsWith("es") Then
                    Process.Start(_Link.Link)
                    Return
                ElseIf cultureInfo.Name.StartsWith("ru") AndAlso _Link.CultureName.StartsWith("ru") Then
                    Process.Start(_Link.Link)
                    Return
                ElseIf cultureInfo.Name.StartsWith("zh") AndAlso _Link.CultureName.StartsWith("zh") Then
                    Process.Start(_Link.Link)
                    Return
                End If
            Next
            ' Default entry for not that Culture list supported 
            Process.Start("http://www.company.example/uk/657/company/tc/")
            Return
        Catch ex As Exception
            ShowLocalfrmDataPrivacy()
        End Try
    End Sub

#Region "Public Method"
    Public Sub New()
        DetermineIsOnline()
    End Sub

    Private Shared Sub ShowLocalfrmDataPrivacy()
        ' User Information Message Box Show
        Using frmPrivacy As New frmDataPrivacy()
            ' Modal; Using disposes the form after it closes.
            frmPrivacy.ShowDialog()
        End Using
    End Sub
#End Region


#Region "IDisposable Support"
    Private disposedValue As Boolean ' So ermitteln Sie überflüssige Aufrufe

    ' IDisposable
    Protected Overridable Sub Dispose(disposing As Boolean)
        If Not Me.disposedValue Then
            If disposing Then
            End If
        End If
        Me.disposedValue = True
    End Sub

    ' Dieser Code wird von Visual Basic hinzugefügt, um das Dispose-Muster richtig zu implementieren.
    Public Sub Dispose() Implements IDisposable.Dispose
        ' Ändern Sie diesen Code nicht. Fügen Sie oben in Dispose(disposing As Boolean) Bereinigungscode ein.
        Dispose(True)
    End Sub
#End Region

End Class
