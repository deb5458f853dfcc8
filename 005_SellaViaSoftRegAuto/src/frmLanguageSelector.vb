' Lets the user pick the program's language from a dialog of flag buttons. Only buttons whose
' culture names appear in the list passed to the constructor are switched on here. A click on a
' button that has a Tag reloads the localized resources for the form and all its nested controls,
' sets the thread's culture and UI culture, and then notifies the shared GlobalEnvironment. The
' dialog closes after every click.
Imports System.Globalization
Imports System.Windows.Forms
Imports System.ComponentModel
Imports System.Threading

Public Class frmLanguageSelector
    Dim _CurrentPosition As Point = New Point

    Private _CountryList As New List(Of String)

    ''' <summary>
    ''' Shared instance from GetInstance; it is told about the new culture after each switch.
    ''' </summary>
    Private WithEvents _GlobalEnvironment As GlobalEnvironment = GlobalEnvironment.GetInstance()

    ''' <summary>
    ''' EnableLanguages has to run after InitializeComponent, because it sets properties on buttons
    ''' the designer creates.
    ''' </summary>
    Public Sub New(ByVal ExistingSatelliteAssembyDirektories As List(Of String))

        ' Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()

        ' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.
        _CountryList = ExistingSatelliteAssembyDirektories
        Me.EnableLanguages()

    End Sub

    ''' <summary>
    ''' Matches whole strings with the list's default comparer, so case counts. Spanish and Russian
    ''' are checked only by the neutral names "es" and "ru". Buttons are only ever enabled here,
    ''' never disabled.
    ''' </summary>
    Private Sub EnableLanguages()
        If _CountryList.Contains("de-DE") Then
            Me.btnDe.Enabled = True
        End If
        If _CountryList.Contains("en-GB") Then
            Me.btnGb.Enabled = True
        End If
        If _CountryList.Contains("pl-PL") Then
            Me.btnPl.Enabled = True
        End If
        If _CountryList.Contains("cs-CZ") Then
            Me.btnCs.Enabled = True
        End If
        If _CountryList.Contains("it-IT") Then
            Me.btnIT.Enabled = True
        End If
        If _CountryList.Contains("nl-NL") Then
            Me.btnNL.Enabled = True
        End If
        If _CountryList.Contains("fr-FR") Then
            Me.btnFR.Enabled = True
        End If
        If _CountryList.Contains("zh-CHS") Then
            Me.btnCHS.Enabled = True
        End If
        If _CountryList.Contains("nb-NO") Then
            Me.btnNO.Enabled = True
        End If
        If _CountryList.Contains("en-US") Then
            Me.btnUs.Enabled = True
        End If
        If _CountryList.Contains("es") Then
            Me.btnEs.Enabled = True
        End If
        If _CountryList.Contains("ru") Then
            Me.btnRu.Enabled = True
        End If
    End Sub
    ''' <summary>
    ''' One handler serves all twelve buttons, and the culture name comes from the clicked button's
    ''' Tag. A button with no Tag closes the dialog without changing the language.
    ''' </summary>
    Private Sub LanguageButton_Click(sender As Object, e As EventArgs) Handles btnDe.Click, btnGb.Click, btnPl.Click, btnIT.Click, btnNL.Click, btnFR.Click, btnCHS.Click, btnCs.Click, btnRu.Click, btnNO.Click, btnUs.Click, btnEs.Click
        If sender.tag IsNot Nothing Then Setlanguage(CStr(sender.tag).ToString)
        Me.Close()
    End Sub

    Private Sub Setlanguage(ByVal Culture As String)
        ' ApplyResources on "$this" can overwrite the form's size and location from resources, so
        ' both are saved here and put back after the switch.
        Dim location As Point = Me.Location
        Dim size As Size = Me.Size
        Try
            ' An unknown culture name throws here, and the Catch then leaves the form's texts as
            ' they were.
            Dim cultureInfo As New CultureInfo(Culture)
            Dim resources As New ComponentResourceManager(Me.GetType)
            resources.ApplyResources(Me, "$this", cultureInfo)
            ApplyRessourcesAllControls(Me, resources, cultureInfo)
        Catch ex As Exception
        End Try

        ' After this, resource lookups on the current thread resolve to the chosen culture.
        Thread.CurrentThread.CurrentCulture = New CultureInfo(Culture)
        Thread.CurrentThread.CurrentUICulture = New CultureInfo(Culture)
        Me.Size = size
        Me.Location = location

        ' Listeners are notified only after the thread culture is set, so lookups they make use
        ' the new language.
        Me._GlobalEnvironment.OnLanguageChanged_(New EventArgs_String(Culture))
        Me._GlobalEnvironment.LanguageSelctedByUserDataDialog = True
        Me._GlobalEnvironment.LanguageSelctedByUserDataDialog = Culture
    End Sub

    ''' <summary>
    ''' Works depth-first: a container's children get their resources before the container does.
    ''' Each control is looked up by its Name.
    ''' </summary>
    Private Sub ApplyRessourcesAllControls(ByVal control As Control, ByVal resManager As ComponentResourceManager, ByVal cInfo As CultureInfo)
        For Each ctrl As Control In control.Controls
            If ctrl.Controls.Count > 0 Then
                ApplyRessourcesAllControls(ctrl, resManager, cInfo)
            End If
            resManager.ApplyResources(ctrl, ctrl.Name, cInfo)
        Next
    End Sub
End Class
