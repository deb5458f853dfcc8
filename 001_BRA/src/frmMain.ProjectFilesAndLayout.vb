' Handles the main form's language texts, the BRA project file cycle (new, load, save, save as),
' persisted window and printer settings, and placement of the project explorer. New_Project and
' LoadFile both reset state through clear(), which empties _Calculation and _Data. SetWindowText
' then rebuilds the caption and page-frame file name from _Data.FileName. SaveFile falls back to
' SaveAsFile whenever no file name is set, and LoadSecurityQuestion sits in front of New_Project
' to offer saving unsaved changes first. Load_Setting reads the shared Setting store and
' Save_Setting writes back the same sections before persisting it.
Imports System
Imports SellaVia
Imports SellaVia.Data
Imports SellaVia.Windows
Imports System.Drawing.Printing
Imports SellaVia.Language
Imports SellaVia.CalculationBasis
Imports System.IO


Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Receives every path that is loaded normally or saved under a new name, and is persisted in
    ''' Save_Setting.
    ''' </summary>
    Private WithEvents RecentFileList As RecentFile_List
    ''' <summary>
    ''' Restricts the save dialog to BRA files; _DefaultExt is appended when the user types a name
    ''' without an extension.
    ''' </summary>
    Private Const _Filter As String = "BRA - Dateien (*.BRA)|*.BRA"
    Private Const _DefaultExt As String = "BRA"

    ''' <summary>
    ''' Ändert die Sprache
    ''' </summary>
    Private Sub _Language_Changed(ByVal Sender As System.Object, ByVal e As System.EventArgs) Handles _Language.Changed
        ' Re-applies every text on the form whenever the application language changes.
        SetLanguage()
    End Sub

    ''' <summary>
    ''' Setzt die Sprache
    ''' </summary>
    Private Sub SetLanguage()
        ' One Language instance is reused for several sections; each Load is followed by Clear so
        ' lookups only hit the section currently loaded.
        Dim lang As New SellaVia.Language

        lang.Load(Me.Name)

        FileToolStripMenuItem.Text = lang.GetString("mnuFile")
        NewToolStripMenuItem.Text = lang.GetString("mnuNew")
        OpenToolStripMenuItem.Text = lang.GetString("mnuOpen")
        SaveToolStripMenuItem.Text = lang.GetString("mnuSave")
        SaveAsToolStripMenuItem.Text = lang.GetString("mnuSaveAs")
        PageSettingToolStripMenuItem.Text = lang.GetString("mnuPageSetting")
        PrintPreviewToolStripMenuItem.Text = lang.GetString("mnuPageView")
        PrintToolStripMenuItem.Text = lang.GetString("mnuPrint")
        ExitToolStripMenuItem.Text = lang.GetString("mnuClose")
        ShowToolStripMenuItem.Text = lang.GetString("mnuShow")
        ProjectExplorerToolStripMenuItem.Text = lang.GetString("mnuProject_Explorer")
        InternalForcesToolStripMenuItem.Text = lang.GetString("mnuInternalForces")
        ProjectToolStripMenuItem.Text = lang.GetString("mnuProject")
        ProjectDataEditToolStripMenuItem.Text = lang.GetString("mnuProjectEdit")
        PositionEditToolStripMenuItem.Text = lang.GetString("mnuPositionEdit")
        PartListToolStripMenuItem.Text = lang.GetString("mnuSListe")
        ToolsToolStripMenuItem.Text = lang.GetString("mnuExtras")
        RegistrationToolStripMenuItem.Text = lang.GetString("mnuRegistration")
        OptionsToolStripMenuItem.Text = lang.GetString("mnuOptions")
        HelpToolStripMenuItem.Text = lang.GetString("mnuQuestionMark")
        ContentsToolStripMenuItem.Text = lang.GetString("mnuHelp")
        ContactToolStripMenuItem.Text = lang.GetString("mnuContact")
        EMailToolStripMenuItem.Text = lang.GetString("mnuEMail")
        WebToolStripMenuItem.Text = lang.GetString("mnuWeb")
        AboutToolStripMenuItem.Text = lang.GetString("mnuInfo")

        'ToolStripStripGeoCase--------------------------
        Dim Upper As Integer = ToolStripGeoCase.Items.Count
        ' Buttons are numbered from 1 while the items collection is 0-based, so item 0 gets the
        ' "TBB_Case" text plus " 1"; CType throws if any item is not a ToolStripButton.
        For i As Integer = 1 To Upper
            Dim CaseToolTip As ToolStripButton = CType(ToolStripGeoCase.Items(i - 1), ToolStripButton)
            CaseToolTip.Text = lang.GetString("TBB_Case") & " " & i.ToString()
        Next
        'Toolstrip-------------------------------------
        tsbNew.ToolTipText = lang.GetString("TBB_New_TTT")
        tsbOpen.ToolTipText = lang.GetString("TBB_open_TTT")
        tsbSave.ToolTipText = lang.GetString("TBB_save_TTT")
        tsbPrint.ToolTipText = lang.GetString("TBB_Print_TTT")
        tsbPreView.ToolTipText = lang.GetString("TBB_Preview_TTT")
        tsbPExpl.ToolTipText = lang.GetString("TBB_PExpl_TTT")
        tsbViewEdit.ToolTipText = lang.GetString("TBB_ViewEdit_TTT")
        tsbBRAData.ToolTipText = lang.GetString("TBB_BRAData_TTT")
        tsbInternalForces.ToolTipText = lang.GetString("TBB_InternalForces_TTT")
        tsbPartList.ToolTipText = lang.GetString("TBB_PartsList_TTT")

        '----------------------------------------------

        For i As Integer = 0 To _txtPlist.GetUpperBound(0)
            ' Resource keys are 1-based, so _txtPlist(0) receives "Plist_1"; _msgText below
            ' follows the same scheme.
            _txtPlist(i) = lang.GetString("Plist_" & (i + 1).ToString)
        Next

        For i As Integer = 0 To _msgText.GetUpperBound(0)
            _msgText(i) = lang.GetString("msgText_" & (i + 1).ToString)
        Next
        lang.Clear()

        ' FormularParser---
        lang.Load("FormularParser")
        ' Fills the four parser error texts, indices 0 to 3, from keys ErrorExceptionText_1 to
        ' ErrorExceptionText_4.
        For Idx As Int32 = 0 To 3
            ADFormularParser.Obj.ErrorExceptionText(Idx) = lang.GetString("ErrorExceptionText_" & (Idx + 1).ToString)
        Next
        lang.Clear()
        '--

        ' General -----------------------------------------------

        lang.Load("General")

        _PageFrame.TextDALNONO_LANLADEX = lang.GetString("Firma")
        _PageFrame.Copyright = lang.GetString("Copyright")
        _Web = lang.GetString("Web")
        _EMail = lang.GetString("EMail")
        lang.Clear()
        '----------------------------------------------------
        ' Project UserControl
        lang.Load("frmProjectExplorer")
        ProjectManagementCloseLabel.Text = lang.GetString("Caption")
        lang.Clear()
        '--------------------------------------------------------
        Select Case lang.NationalLanguage
            Case SellaVia.Language.eLanguage.UK
                _CurrentCulture = "en-GB"
            Case SellaVia.Language.eLanguage.German
                _CurrentCulture = "de-DE"
            Case SellaVia.Language.eLanguage.French
                _CurrentCulture = "fr-FR"
            Case Else
                _CurrentCulture = "en-GB"
        End Select


        lang = Nothing
    End Sub

    ''' <summary>
    ''' Löscht alle daten, reset
    ''' </summary>
    Private Sub clear()
        ' _Calculation may not exist yet, so it is only cleared when present, while _Data is
        ' cleared unconditionally.
        If Not _Calculation Is Nothing Then
            _Calculation.Clear()
        End If
        _Data.Clear()

    End Sub

    ''' <summary>
    ''' Neues Projekt
    ''' </summary>
    Private Sub New_Project()
        ' Stops when the user cancels at the save prompt or the save itself does not complete,
        ' leaving the current project untouched.
        If Not LoadSecurityQuestion() Then Exit Sub
        clear()

        ' An empty file name marks the project as never saved, so the caption shows only the
        ' product name and the next SaveFile goes through SaveAsFile.
        _Data.FileName = ""
        SetWindowText()

        wInput.SetDefaultValues()

        ' The two user address lines from the options are copied in after the reset; Changed is
        ' then set to False so these defaults do not count as edits.
        _Data.Project.Adr(0) = CStr(Setting.GetValue("Options", "User_1", ""))
        _Data.Project.Adr(1) = CStr(Setting.GetValue("Options", "User_2", ""))
        _Data.Changed = False
    End Sub

    ''' <summary>
    ''' neustart kopfleiste 
    ''' </summary>
    Private Sub SetWindowText()

        ' The file name is appended only when the file exists on disk, whereas the page frame gets
        ' the name either way; e.g. an existing "C:\p\a.BRA" yields " <product>, a.BRA".
        Me.Text = " " & [Global].ProductName()
        _PageFrame.FileName = ""
        If _Data.FileName <> "" Then
            Dim MyFileInfo As New IO.FileInfo(_Data.FileName)
            If MyFileInfo.Exists Then
                Me.Text &= ", " & MyFileInfo.Name
            End If
            _PageFrame.FileName = MyFileInfo.Name
        End If

    End Sub

    ''' <summary>
    ''' Standard einstellungen von MainForm
    ''' </summary>
    Private Sub Load_Setting()
        ' Must run first, since every GetValue below reads from the store loaded here. The stored
        ' language name is parsed case-insensitively with German as default; Enum.Parse throws on
        ' a name that is not a member of eLanguage.
        Setting.Load("", "Default")
        Language.Obj.SetLanguage(System.Enum.Parse(GetType(Language.eLanguage), Setting.GetValue("MainForm", "Language", Language.eLanguage.German.ToString()), True), False)

        Me.Left = Setting.GetValue("MainForm", "Left", Me.Left)
        Me.Top = Setting.GetValue("MainForm", "Top", Me.Top)
        Me.Height = Setting.GetValue("MainForm", "Height", Me.Size.Height)
        Me.Width = Setting.GetValue("MainForm", "Width", Me.Size.Width)
        ' Zoom is stored as a percentage, so a stored 150 becomes a factor of 1.5.
        m_PreviewZoom = Setting.GetValue(Of Double)("PrintPreView", "Zoom", 100) / 100

        ' Default margins are 25 left, 10 right, 10 top and 20 bottom when no value is stored.
        _Printer.Margins.Left = Setting.GetValue("Margins", "Left", 25)
        _Printer.Margins.Right = Setting.GetValue("Margins", "Right", 10)
        _Printer.Margins.Top = Setting.GetValue("Margins", "Top", 10)
        _Printer.Margins.Bottom = Setting.GetValue("Margins", "Bottom", 20)

        _Data.Project.Adr(0) = CStr(Setting.GetValue("Options", "User_1", ""))
        _Data.Project.Adr(1) = CStr(Setting.GetValue("Options", "User_2", ""))

        _Graphic.Load_Setting()

        BRAPlus.Obj.GetSetting()

    End Sub

    ''' <summary>
    ''' Standard einstellungen von MainForm
    ''' </summary>
    Private Sub Save_Setting()

        Setting.SetValue("MainForm", "Language", Language.Obj.NationalLanguage.ToString)
        ' Position and size are saved only in the Normal state, so a maximized or minimized window
        ' does not overwrite the restored bounds; the state itself is saved separately below.
        If Me.WindowState = FormWindowState.Normal Then
            Setting.SetValue("MainForm", "Left", Me.Left.ToString)
            Setting.SetValue("MainForm", "Top", Me.Top.ToString)
            Setting.SetValue("MainForm", "Height", Me.Height.ToString)
            Setting.SetValue("MainForm", "Width", Me.Width.ToString)
        End If

        Setting.SetValue("MainForm", "WindowState", Me.WindowState.ToString)
        Setting.SetValue("MainForm", "Project_Explorer_WindowState", Me.MyState.ToString)
        Setting.SetValue("MainForm", "Splitter_V", Me.PanelManagement.Size.Width.ToString)

        Setting.SetValue("Margins", "Left", _Printer.Margins.Left.ToString)
        Setting.SetValue("Margins", "Right", _Printer.Margins.Right.ToString)
        Setting.SetValue("Margins", "Top", _Printer.Margins.Top.ToString)
        Setting.SetValue("Margins", "Bottom", _Printer.Margins.Bottom.ToString)

        Setting.SetValue("Options", "BRA_NORM", wInput.Norm.ToString)
        _Graphic.Save_Setting()

        _PageResult.SaveSettings()

        BRAPlus.Obj.SetSetting()

        RecentFileList.Save()

        ' Persisting comes last, after every section, including the graphic, result page and
        ' recent-file values, has been written.
        SellaVia.Setting.Save()

    End Sub

    ''' <summary>
    ''' Lädt eine Datei. Updated die Titelleiste und die Zuletzt-bearbeitet-liste
    ''' </summary>
    ''' <param name="FileName">Der Dateiname der zu Ladenden Datei</param>
    Private Sub LoadFile(ByVal FileName As String)
        ' A plain load is never a restoration, so the file is read normally and added to the
        ' recent-file list.
        LoadFile(FileName, False)
    End Sub

    Private Sub LoadFile(ByVal FileName As String, ByVal isRestoration As Boolean)
        Me.Cursor = Cursors.WaitCursor

        ' _Data.Load takes no argument, so the path reaches it through _Data.FileName.
        _Data.FileName = FileName
        clear()
        ' Laden
        If Not isRestoration Then
            _Data.Load()

            RecentFileList.Add(_Data.FileName)
        Else
            ' Restored data is read from the given path, but the file name is then emptied so the
            ' data counts as unsaved, is not added to the recent list, and the next save asks for
            ' a name.
            _Data.LoadRestoration(FileName)

            _Data.FileName = String.Empty
        End If
        SetWindowText()

        Me.Cursor = Cursors.Default

    End Sub

    ''' <summary>
    ''' Speichert eine Datei. Updated die Statusleiste
    ''' </summary>
    Private Function SaveFile() As Boolean
        ' The return value tells callers such as LoadSecurityQuestion whether the data really
        ' reached disk.
        If _Data.FileName = "" Then
            Return SaveAsFile()
        Else
            Me.Cursor = Cursors.WaitCursor

            _Data.Save()

            Me.Cursor = Cursors.Default
            Return True
        End If
    End Function

    ''' <summary>
    ''' Unter neuem Dateinamen Speichern.
    ''' </summary>
    Private Function SaveAsFile() As Boolean
        Dim dlg As New SaveFileDialog

        dlg.Filter = _Filter
        dlg.DefaultExt = _DefaultExt

        ' Pre-fills the dialog with the current path so Save As starts from the existing file.
        If _Data.FileName <> "" Then
            dlg.FileName = _Data.FileName
        Else
            dlg.FileName = ""
        End If

        ' Cancelling returns False and leaves the file name, caption and recent list unchanged.
        If dlg.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Me.Cursor = Cursors.WaitCursor

            _Data.FileName = dlg.FileName

            _Data.Save()

            ' The recent list and caption are updated only after the save has completed.
            RecentFileList.Add(_Data.FileName)

            SetWindowText()

            Me.Cursor = Cursors.Default
            Return True
        End If

        Return False
    End Function

    ''' <summary>
    ''' Fragt ob vor dem Laden noch gespeichert werden soll
    ''' </summary>
    ''' <returns>True für ja gespeichert, False für axbruch und false wenn es keine änderung gab.</returns>
    Private Function LoadSecurityQuestion() As Boolean
        ' With no unsaved changes the caller may proceed at once.
        If _Data.Changed Then
            Select Case MsgBox("Möchten Sie die aktuellen Daten speichern?", MsgBoxStyle.OkCancel Or MsgBoxStyle.AbortRetryIgnore Or MsgBoxStyle.Question)
                ' Yes proceeds only if saving succeeds, which is False when the user cancels the
                ' Save As dialog; No proceeds and discards the changes; Cancel stops. Any other
                ' button falls through to the final Return False.
                Case MsgBoxResult.Yes
                    Return SaveFile()
                Case MsgBoxResult.No
                    Return True
                Case MsgBoxResult.Cancel
                    Return False
            End Select
        Else
            Return True
        End If

        Return False
    End Function

    ''' <summary>
    ''' Setzt die direkte Einbindung einer Form in ein Control sowie
    ''' die damit verbunden Dock und Top Leven eigenschaften.
    ''' </summary>
    ''' <param name="wForm">Die Einzubindende Form</param>
    ''' <param name="Cont">Das Control das die Form aufnehmen soll</param>
    Private Sub DockWinInControl(ByVal wForm As System.Windows.Forms.Form, ByVal Cont As System.Windows.Forms.Control)
        ' The form is made non-top-level before being added, because WinForms refuses to add a
        ' top-level form to a control's collection; Fill docking then sizes it to the container.
        wForm.FormBorderStyle = Windows.Forms.FormBorderStyle.None
        wForm.TopLevel = False
        wForm.Dock = System.Windows.Forms.DockStyle.Fill
        Cont.Controls.Add(wForm)
    End Sub

    ''' <summary>
    ''' Fakultative Wartungsfunktion die Bei reducierung der Einstellungsmöglichkeiten
    ''' des Projektfensters dieses aus dem Projektbaum entfernt und in den vollfenster-
    ''' modus bringt.
    ''' </summary>
    Private Sub FreeHideDock()
        ' Each call advances one step through Hide to Free, Free to Dock and Dock to Hide, so
        ' three calls return to the starting state; Max changes nothing.
        Select Case Me.MyState
            Case EWindowState.Hide
                '-Freifenster

                PanelProjectManagement.Controls.Remove(wProjectExplorer)
                wProjectExplorer.FormBorderStyle = FormBorderStyle.Sizable
                wProjectExplorer.TopLevel = True

                PanelInput.Left = 0
                PanelInput.Top = 0

                wProjectExplorer.Display(_Data)
                PanelManagement.Visible = False
                Me.MyState = EWindowState.Free

            Case EWindowState.Free
                '-Einhängen der Projectexlorer form

                Me.Width = Me.Width + Math.Min(PanelManagement.Width, System.Windows.Forms.Screen.PrimaryScreen.WorkingArea.Width)
                PanelManagement.Left = 0
                PanelManagement.Top = 0
                PanelManagement.Height = Me.ClientSize.Height

                ' The input panel starts at a fixed offset of 151 to the right of the docked
                ' management panel.
                PanelInput.Left = 151
                PanelInput.Top = 0
                PanelInput.Height = Me.ClientSize.Height


                DockWinInControl(wProjectExplorer, PanelProjectManagement)

                wProjectExplorer.Display(_Data)
                PanelManagement.Visible = True
                Me.MyState = EWindowState.Dock


            Case EWindowState.Dock

                ' Dock to Hide: narrows the form by the panel width, reversing the earlier
                ' widening when that was not capped; the explorer stays inside the now hidden
                ' panel.
                Me.Width = Me.Width - PanelManagement.Width
                PanelInput.Left = 0
                PanelInput.Top = 0
                PanelInput.Height = Me.ClientSize.Height
                wProjectExplorer.Display(_Data)
                PanelManagement.Visible = False
                Me.MyState = EWindowState.Hide

            Case EWindowState.Max
        End Select


    End Sub


    Private Sub SetAllowableCase()

    End Sub


End Class
