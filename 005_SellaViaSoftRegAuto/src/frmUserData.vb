' Shows and edits the user's registration record in a form that can be dragged by its panels. The
' constructor copies a UserData into the text boxes and fills the country and salutation combos in
' the current UI culture, and WroteDataToUserData copies the inputs back. Saving takes two steps:
' Apply validates the email and enables Ok, then Ok serializes UserData and UserDataEx and raises
' global change events; changing the country or the language drops back to the Apply step. On
' first show the positions and sizes of all named controls are stored in a list held by the
' GlobalEnvironment singleton, and they are restored after each layout-changing step. Consent data
' from the HandleDSGVO singleton drives an error marker on btnDSGVO and the Apply button.
Imports System.Threading
Imports SellaVia.SoftReg
Imports System.Globalization

Public Class frmUserData
    ''' <summary>
    ''' Raised by Setlanguage with the new culture name after the global environment has been
    ''' notified.
    ''' </summary>
    Public Event OnLanguageChanged(ByVal e As EventArgs_String)


    ''' <summary>
    ''' Singleton shared with the rest of the program; it holds the layout snapshot list and the
    ''' language-change flags this form writes.
    ''' </summary>
    Private WithEvents _GlobalEnvironment As GlobalEnvironment
    Private _FormIsInitialized As Boolean
    Private _DataDSVGO As DSGVO_Data
    Private _HandelDSGVO As HandleDSGVO
    Private _CurrentPosition As Point
    Private _MouseButton As MouseButtons
    ''' <summary>
    ''' The same list object as _GlobalEnvironment.ListTagsUserData, so entries added here persist
    ''' across instances of this form.
    ''' </summary>
    Private _list As List(Of ControlTagInfo)
    ''' <summary>
    ''' Combo items are added in this list's order, so a combo index is also an index into _iso;
    ''' WroteDataToUserData and FindIndex depend on that.
    ''' </summary>
    Private _iso As List(Of ISO3166)
    ''' <summary>
    ''' Mirrors cboCountry.SelectedIndex and is used by WroteDataToUserData to pick the two-letter
    ''' code, so it must index _iso whenever that method runs.
    ''' </summary>
    Private _CountryIndex As Integer
    Private _UserData As UserData
    Private _UserDataEx As UserDataEx
    Private _DialogIsInitalized As Boolean
    Private _log As Logging
    ''' <summary>
    ''' Set only by a successful Apply, that is, when the email panel carries no error.
    ''' </summary>
    Private _EmailProvided As Boolean
    ''' <summary>
    ''' Culture names that can be offered; EnableLanguages matches them exactly, so "ru" and "es"
    ''' are expected here without a region.
    ''' </summary>
    Private _CountryList As List(Of String)
    Private _StatusInformationCheckBox As Boolean

    ''' <summary>
    ''' On the first show, while the shared list is still empty, it records the designer layout
    ''' instead of restoring it. On every later show the stored layout is applied back.
    ''' </summary>
    Protected Overrides Sub OnShown(e As EventArgs)
        MyBase.OnShown(e)
        If (Not _GlobalEnvironment.InitialFrmUserData AndAlso Not _GlobalEnvironment.ListTagsUserData.Any()) Then
            CreateControlTag(Me)
            _GlobalEnvironment.InitialFrmUserData = True
            Exit Sub
        End If
        ReAssignTagContentToControl(Me)
    End Sub

    ''' <summary>
    ''' The order matters: InitializeComponent must run before any control is touched, and UserData
    ''' and the culture list must be assigned before the fill steps read them. The list argument
    ''' replaces the empty list created just above, so it must not be Nothing, because
    ''' EnableLanguages calls Contains on it.
    ''' </summary>
    Public Sub New(UserData_ As UserData, UserDataEx_ As UserDataEx, ExistingSatelliteAssembyDirektories As List(Of String))
        _GlobalEnvironment = GlobalEnvironment.GetInstance()
        _HandelDSGVO = HandleDSGVO.GetInstance
        _CurrentPosition = New Point
        _MouseButton = New MouseButtons
        _list = _GlobalEnvironment.ListTagsUserData
        _iso = New List(Of ISO3166)()
        _log = Logging.GetInstance()
        _CountryList = New List(Of String)()
        InitializeComponent()
        UserData = UserData_
        UserDataEx = UserDataEx_
        ' Any nonzero Marketing value counts as checked.
        _StatusInformationCheckBox = (UserData.Marketing <> 0)
        _CountryList = ExistingSatelliteAssembyDirektories
        EnableLanguages()
        Fill_InputFieldsFromDataObject()
        Fill_CountryCombo()
        Fill_SalutationCombo()

        _FormIsInitialized = True
    End Sub

    ''' <summary>
    ''' Fields that are Nothing keep the text the designer gave them. The checkbox is set from
    ''' UseWebservice whenever a UserData exists.
    ''' </summary>
    Private Sub Fill_InputFieldsFromDataObject()
        If (_UserData IsNot Nothing) Then
            With _UserData
                If (.GUID IsNot Nothing) Then lblVal_UserID.Text = .GUID.ToString()
                If (.Company IsNot Nothing) Then txtval_Company.Text = .Company.ToString()
                If (.Email IsNot Nothing) Then txtval_Email.Text = .Email.ToString()
                If (.Firstname IsNot Nothing) Then txtval_FirstName.Text = .Firstname.ToString()
                If (.Lastname IsNot Nothing) Then txtval_LastName.Text = .Lastname.ToString()
                If (.Phone IsNot Nothing) Then txtval_Phone.Text = .Phone.ToString()
                If (.Postcode IsNot Nothing) Then txtval_Postcode.Text = .Postcode.ToString()
                If (.Street IsNot Nothing) Then txtval_Street.Text = .Street.ToString()
                If (.Town IsNot Nothing) Then txtval_Town.Text = .Town.ToString()

                chkAutomatedRegistrationAllowed.Checked = .UseWebservice
            End With
        End If
        _DialogIsInitalized = True
    End Sub

    ''' <summary>
    ''' Items are added in the order empty, male and female, so indexes 0, 1 and 2 map to the gender
    ''' strings "none", "male" and "female", matching WroteDataToUserData. A Gender value outside
    ''' these three leaves the selection unchanged.
    ''' </summary>
    Private Sub Fill_SalutationCombo()
        With cboSalutaion
            With .Items
                .Add("")
                .Add(My.Resources.Term_Salutaion_male)
                .Add(My.Resources.Term_Salutaion_female)
            End With
            If (_UserData Is Nothing) Then
                .SelectedIndex = 2
            Else
                Select Case _UserData.Gender
                    Case "male" : .SelectedIndex = 1
                    Case "female" : .SelectedIndex = 2
                    Case "none" : .SelectedIndex = 0
                End Select
            End If
        End With
    End Sub

    ''' <summary>
    ''' Does nothing without a UserData. Names come from the column for the UI culture, and a "de-"
    ''' or "fr-" prefix anywhere in the culture name selects German or French, with English
    ''' otherwise. If no country is stored, one is guessed from the UI culture name. For example,
    ''' "de-AT" gives German names and "AT", and "es-MX" gives "ES". Because "en-US" is tested
    ''' before "en-", an "en-US" culture gives "US" and "en-AU" gives "GB".
    ''' </summary>
    Private Sub Fill_CountryCombo()
        Dim IsGerman As Boolean
        Dim IsFrench As Boolean
        If (_UserData Is Nothing) Then Exit Sub
        _iso = New ISO3166Table().TableISO3166

        IsGerman = System.Threading.Thread.CurrentThread.CurrentUICulture.Name.Contains("de-")
        If Not IsGerman Then
            IsFrench = System.Threading.Thread.CurrentThread.CurrentUICulture.Name.Contains("fr-")
            If Not IsFrench Then
                For Each iso As ISO3166 In _iso
                    cboCountry.Items.Add(iso.Country_EN)
                Next
            ElseIf (IsFrench = True) Then
                For Each iso As ISO3166 In _iso
                    cboCountry.Items.Add(iso.Country_FR)
                Next
            End If
        ElseIf (IsGerman = True) Then
            For Each iso As ISO3166 In _iso
                cboCountry.Items.Add(iso.Country_DE)
            Next
        End If

        If String.IsNullOrEmpty(_UserData.Country) Then
            Dim LanguageInformation As String
            LanguageInformation = CultureInfo.CurrentUICulture.Name
            _log.WriteLogEntry(String.Format("Determining the language of the current user setting of OS = {0}", LanguageInformation), Logging.LogEntryType.Info_, "")

            If LanguageInformation.Contains("de-DE") Then
                _UserData.Country = "DE"
            ElseIf LanguageInformation.Contains("de-AT") Then
                _UserData.Country = "AT"
            ElseIf LanguageInformation.Contains("de-CH") Then
                _UserData.Country = "CH"
            ElseIf LanguageInformation.Contains("pl-") Then
                _UserData.Country = "PL"
            ElseIf LanguageInformation.Contains("cs-") Then
                _UserData.Country = "CZ"
            ElseIf LanguageInformation.Contains("en-US") Then
                _UserData.Country = "US"
            ElseIf LanguageInformation.Contains("en-") Then
                _UserData.Country = "GB"
            ElseIf LanguageInformation.Contains("sv-") Then
                _UserData.Country = "SE"
            ElseIf LanguageInformation.Contains("nb-") Then
                _UserData.Country = "NO"
            ElseIf LanguageInformation.Contains("es-") Then
                _UserData.Country = "ES"
            ElseIf String.IsNullOrEmpty(LanguageInformation) Then
                _UserData.Country = "GB"
            Else
                ' An unmatched but non-empty culture such as "fr-CA" selects the first entry and
                ' leaves _UserData.Country empty.
                cboCountry.SelectedIndex = 0
                Exit Sub
            End If
        End If
        ' FindIndex returns -1 when no entry has the stored code, which clears the selection and
        ' sets _CountryIndex to -1 through SelectedIndexChanged.
        cboCountry.SelectedIndex = _iso.FindIndex(AddressOf FindIndexByGivenCountry)
    End Sub

    ''' <summary>
    ''' Predicate for List.FindIndex that compares each entry's two-letter code with
    ''' _UserData.Country, read again on every call. The comparison is case-sensitive, so "de" does
    ''' not match "DE".
    ''' </summary>
    Private Function FindIndexByGivenCountry(Country As ISO3166) As Boolean
        Dim SerachISO2 = _UserData.Country
        If Country.TwoLetterCode = SerachISO2 Then
            FindIndexByGivenCountry = True
        Else
            FindIndexByGivenCountry = False
        End If
    End Function

    Public ReadOnly Property EmailProvided() As Boolean
        Get
            Return _EmailProvided
        End Get
    End Property

    Public Property UserData() As UserData
        Get
            Return Me._UserData
        End Get
        Set(ByVal Value As UserData)
            Me._UserData = Value
        End Set
    End Property

    Protected Overrides Sub OnLoad(e As EventArgs)
        MyBase.OnLoad(e)
        ' Hides the privacy button on screens that are 768 pixels tall or less.
        If (Screen.PrimaryScreen.Bounds.Height <= 768) Then
            btnDataPrivacy.Visible = False
        End If
        Dim dpiXfl As Single = GetDpiX()
        Dim dpiX As Integer = CInt(dpiXfl)
        LabelDeviceDPI.Text = dpiX.ToString()
        ' Centers the form on the primary screen with integer division. For example, a screen 1920
        ' wide and a form 800 wide give X = 1120 \ 2 = 560.
        Me.Location = New Point(CInt(Screen.PrimaryScreen.Bounds.Width - Me.Width) \ 2, CInt(Screen.PrimaryScreen.Bounds.Height - Me.Height) \ 2)

        ' CausesValidation is set before ValidateChildren so that btnDSGVO's Validating handler
        ' runs and sets the consent error marker at load. Apply is enabled here only if the
        ' consent dialog was last closed through its accept button.
        If (Not _HandelDSGVO Is Nothing) Then
            _HandelDSGVO.Read_DSGVO_Data()
            _DataDSVGO = _HandelDSGVO.DataDSGVO
            Me.btnDSGVO.CausesValidation = True
            Me.ValidateChildren()
            If (_DataDSVGO IsNot Nothing) Then
                If (_DataDSVGO.IsDSGVOFormClosedViaAcceptedButton = True) Then
                    btnApply.Enabled = True
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Records the pressed button and the cursor's offset from the form's top-left corner. For
    ''' example, with Left = 100 and the cursor at X = 150, the offset is 50.
    ''' </summary>
    <DebuggerStepThrough()> _
    Private Sub OnMouseDown(Sender As Object, e As MouseEventArgs) Handles Me.MouseDown, panelBottom.MouseDown, panelTop.MouseDown, lblHeader_1.MouseDown, Panel_RequiredData.MouseDown
        _MouseButton = e.Button
        Update()
        _CurrentPosition.X = Cursor.Position.X - Me.Left
        _CurrentPosition.Y = Cursor.Position.Y - Me.Top
    End Sub

    ''' <summary>
    ''' While the left button is held, the form follows the cursor and keeps the offset taken on
    ''' mouse down. With an offset of 50, moving the cursor to X = 200 puts Left at 150.
    ''' </summary>
    <DebuggerStepThrough()> _
    Private Sub OnMouseMove(Sender As Object, e As MouseEventArgs) Handles Me.MouseMove, panelBottom.MouseMove, panelTop.MouseMove, lblHeader_1.MouseMove, Panel_RequiredData.MouseMove
        Select Case _MouseButton
            Case MouseButtons.Left
                Me.Top = Cursor.Position.Y - _CurrentPosition.Y
                Me.Left = Cursor.Position.X - _CurrentPosition.X
                Me.Update()
            Case MouseButtons.None
                Me.Update()
        End Select
    End Sub

    ''' <summary>
    ''' Clearing the button stops the drag in OnMouseMove.
    ''' </summary>
    <DebuggerStepThrough()> _
    Private Sub OnMouseUp(Sender As Object, e As MouseEventArgs) Handles Me.MouseUp, panelBottom.MouseUp, panelTop.MouseUp, lblHeader_1.MouseUp, Panel_RequiredData.MouseUp
        _MouseButton = MouseButtons.None
    End Sub

    ''' <summary>
    ''' Copies all inputs into _UserData, trimming the text fields. It requires a valid
    ''' _CountryIndex into _iso and a non-null _UserData. Several handlers call it before anything
    ''' that could discard the inputs.
    ''' </summary>
    Private Sub WroteDataToUserData()
        With (_UserData)
            .Email = txtval_Email.Text.ToString().Trim()
            .Country = _iso(_CountryIndex).TwoLetterCode.ToString()
            .Company = txtval_Company.Text.ToString().Trim()
            .Firstname = txtval_FirstName.Text.ToString().Trim()
            .Lastname = txtval_LastName.Text.ToString().Trim()
            .Postcode = txtval_Postcode.Text.ToString().Trim()
            .Street = txtval_Street.Text.ToString().Trim()
            .Town = txtval_Town.Text.ToString().Trim()
            .Phone = txtval_Phone.Text.ToString().Trim()

            ' The language code is taken from the UI culture, for example "de-AT" gives "de".
            .Language = Thread.CurrentThread.CurrentUICulture.TwoLetterISOLanguageName.ToLower().ToString()
            .UseWebservice = chkAutomatedRegistrationAllowed.Checked
        End With

        ' Reverses the index-to-gender mapping set up in Fill_SalutationCombo. A SelectedIndex of
        ' -1 leaves Gender unchanged.
        Select Case (cboSalutaion.SelectedIndex)
            Case 1 : _UserData.Gender = "male"
            Case 2 : _UserData.Gender = "female"
            Case 0 : _UserData.Gender = "none"
        End Select

        _UserData.DateLastModified = CStr(CDate(String.Format("{0:yyyy/MM/dd HH:mm:ss.ffff z}", Date.Now)))

    End Sub

    ''' <summary>
    ''' First step of saving. ValidateChildren runs the email Validating handler, and only an empty
    ''' error text on PanelEmail enables Ok and disables Apply.
    ''' </summary>
    Private Sub btnApply_Click(sender As Object, e As EventArgs) Handles btnApply.Click
        ValidateChildren()
        If (Me.ErrorProviderEmail.GetError(Me.PanelEmail) = String.Empty) Then
            _EmailProvided = True
            btnOk.Enabled = True
            btnApply.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Both files are written before the global events fire, so listeners see the saved data. The
    ''' culture name passed on is the one Setlanguage last set, or the startup culture if no
    ''' language button was used.
    ''' </summary>
    Private Sub btnOk_Click(sender As Object, e As EventArgs) Handles btnOk.Click
        WroteDataToUserData()
        HandleUserData.XMLSerialize(Me.UserData, HandleUserData.GetFileName_UserReg_Dat(), _log)
        HandleUserData.XMLSerialize(Me.UserDataEx, HandleUserData.GetFileName_UserRegDatEx(), Nothing)
        _GlobalEnvironment.OnUserDataChanged_()
        _GlobalEnvironment.OnLanguageChanged_(New EventArgs_String(System.Threading.Thread.CurrentThread.CurrentCulture.Name.ToString()))
        _GlobalEnvironment.LanguageChangedByUserDataDialog = True
        _GlobalEnvironment.LanguageSelctedByUserDataDialog = System.Threading.Thread.CurrentThread.CurrentCulture.Name.ToString()

        Me.Close()
    End Sub

    ''' <summary>
    ''' Closes at once when an email is entered. Otherwise the explanation is shown with OK and
    ''' Cancel, where OK closes without an email and Cancel keeps the form open.
    ''' </summary>
    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        If Not String.IsNullOrEmpty((txtval_Email.Text.ToString())) Then
            Me.Close()
            Exit Sub
        End If

        Dim UserInput = MessageBox.Show(String.Format(My.Resources.UserData_EmailAdress, Environment.NewLine), My.Resources.UserData_EmailAddress_Caption, MessageBoxButtons.OKCancel, MessageBoxIcon.Question)

        If UserInput = DialogResult.Cancel Then
            Exit Sub
        Else
            Me.Close()
            Exit Sub
        End If
    End Sub

    Private Sub cboCountry_GotFocus(sender As Object, e As EventArgs) Handles cboCountry.GotFocus
        cboCountry.BackColor = SystemColors.InactiveBorder
    End Sub

    Private Sub cboCountry_LostFocus(sender As Object, e As EventArgs) Handles cboCountry.LostFocus
        cboCountry.BackColor = SystemColors.Window
    End Sub

    ''' <summary>
    ''' Any country change after Apply disables Ok and re-enables Apply, so the data must be applied
    ''' again. Setting SelectedIndex in code also triggers this handler.
    ''' </summary>
    Private Sub cboCountry_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboCountry.SelectedIndexChanged
        _CountryIndex = cboCountry.SelectedIndex
        If btnOk.Enabled Then btnApply.Enabled = True
        btnOk.Enabled = False
    End Sub

    Private Sub txtval_Company_GotFocus(sender As Object, e As EventArgs) Handles txtval_Company.GotFocus
        txtval_Company.BackColor = SystemColors.InactiveBorder
    End Sub

    Private Sub txtval_Company_LostFocus(sender As Object, e As EventArgs) Handles txtval_Company.LostFocus
        txtval_Company.BackColor = SystemColors.Window
    End Sub

    Private Sub txtval_Email_GotFocus(sender As Object, e As EventArgs) Handles txtval_Email.GotFocus
        txtval_Email.BackColor = SystemColors.InactiveBorder
    End Sub

    ''' <summary>
    ''' Unlike the other fields, the email box's color is managed by TextChanged. Leaving it stores
    ''' the inputs into _UserData and moves the focus to the consent button.
    ''' </summary>
    Private Sub txtval_Email_LostFocus(sender As Object, e As EventArgs) Handles txtval_Email.LostFocus
        WroteDataToUserData()
        btnDSGVO.Focus()
    End Sub

    Private Sub txtval_FirstName_GotFocus(sender As Object, e As EventArgs) Handles txtval_FirstName.GotFocus
        txtval_FirstName.BackColor = SystemColors.InactiveBorder
    End Sub

    Private Sub txtval_FirstName_LostFocus(sender As Object, e As EventArgs) Handles txtval_FirstName.LostFocus
        txtval_FirstName.BackColor = SystemColors.Window
    End Sub

    Private Sub txtval_LastName_GotFocus(sender As Object, e As EventArgs) Handles txtval_LastName.GotFocus
        txtval_LastName.BackColor = SystemColors.InactiveBorder
    End Sub

    Private Sub txtval_LastName_LostFocus(sender As Object, e As EventArgs) Handles txtval_LastName.LostFocus
        txtval_LastName.BackColor = SystemColors.Window
    End Sub

    Private Sub txtval_Phone_GotFocus(sender As Object, e As EventArgs) Handles txtval_Phone.GotFocus
        txtval_Phone.BackColor = SystemColors.InactiveBorder
    End Sub

    Private Sub txtval_Phone_LostFocus(sender As Object, e As EventArgs) Handles txtval_Phone.LostFocus
        txtval_Phone.BackColor = SystemColors.Window
    End Sub

    Private Sub txtval_Postcode_GotFocus(sender As Object, e As EventArgs) Handles txtval_Postcode.GotFocus
        txtval_Postcode.BackColor = SystemColors.InactiveBorder
    End Sub

    Private Sub txtval_Postcode_LostFocus(sender As Object, e As EventArgs) Handles txtval_Postcode.LostFocus
        txtval_Postcode.BackColor = SystemColors.Window
    End Sub

    Private Sub txtval_Street_GotFocus(sender As Object, e As EventArgs) Handles txtval_Street.GotFocus
        txtval_Street.BackColor = SystemColors.InactiveBorder
    End Sub

    Private Sub txtval_Street_LostFocus(sender As Object, e As EventArgs) Handles txtval_Street.LostFocus
        txtval_Street.BackColor = SystemColors.Window
    End Sub

    Private Sub txtval_Town_GotFocus(sender As Object, e As EventArgs) Handles txtval_Town.GotFocus
        txtval_Town.BackColor = SystemColors.InactiveBorder
    End Sub

    Private Sub txtval_Town_LostFocus(sender As Object, e As EventArgs) Handles txtval_Town.LostFocus
        txtval_Town.BackColor = SystemColors.Window
    End Sub

    ''' <summary>
    ''' Sets the error text that btnApply_Click checks. An empty text is reported as required, and
    ''' text failing the pattern test is reported as a pattern error.
    ''' </summary>
    Private Sub txtval_Email_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles txtval_Email.Validating
        If String.IsNullOrEmpty(txtval_Email.Text.ToString()) Then
            PanelEmail.BackColor = Color.Red
            Me.ErrorProviderEmail.SetError(PanelEmail, My.Resources.Error_EmailRequired)
        ElseIf (Not ValidatingRegEx.TestEmail(txtval_Email.Text.ToString())) Then
            PanelEmail.BackColor = Color.Red
            Me.ErrorProviderEmail.SetError(PanelEmail, My.Resources.Error_EmailPattern)
        Else
            PanelEmail.BackColor = Color.CornflowerBlue
            Me.ErrorProviderEmail.SetError(PanelEmail, String.Empty)
        End If
    End Sub

    ''' <summary>
    ''' Gives live feedback while typing. The error is cleared first, so a valid address ends with
    ''' no error text, and both the panel and the text box are recolored.
    ''' </summary>
    Private Sub txtval_Email_TextChanged(sender As Object, e As EventArgs) Handles txtval_Email.TextChanged
        Me.ErrorProviderEmail.SetError(PanelEmail, String.Empty)
        If String.IsNullOrEmpty(txtval_Email.Text.ToString()) Then
            Me.ErrorProviderEmail.SetError(PanelEmail, My.Resources.Error_EmailRequired)
            PanelEmail.BackColor = Color.Red
            txtval_Email.BackColor = Color.FromArgb(247, 233, 235)
        ElseIf (Not ValidatingRegEx.TestEmail(txtval_Email.Text.ToString())) Then
            PanelEmail.BackColor = Color.Red
            txtval_Email.BackColor = Color.FromArgb(247, 233, 235)
            Me.ErrorProviderEmail.SetError(PanelEmail, My.Resources.Error_EmailPattern)
        Else
            PanelEmail.BackColor = Color.CornflowerBlue
            txtval_Email.BackColor = Color.FromArgb(230, 236, 247)
        End If
    End Sub

    Private Sub btnApply_EnabledChanged(sender As Object, e As EventArgs) Handles btnApply.EnabledChanged

    End Sub

    Private Sub btnCopy_Click(sender As Object, e As EventArgs) Handles btnCopy.Click
        Dim newThread As Threading.Thread = New Threading.Thread(AddressOf Me.CopyTextToClipboard)
        newThread.TrySetApartmentState(Threading.ApartmentState.STA)

        CopyTextToClipboard()
    End Sub

    ''' <summary>
    ''' Clipboard access throws ThreadStateException when the calling thread is not in a
    ''' single-threaded apartment. Failures are only logged and never reach the caller.
    ''' </summary>
    Private Sub CopyTextToClipboard()
        Try
            Clipboard.SetText(lblVal_UserID.Text.ToString())
        Catch ex2 As ThreadStateException
            _log.WriteLogEntry("Can't copy user-id to clipboard. ThreadStateException", Logging.LogEntryType.Error_, "")
        Catch ex As Exception
            _log.WriteLogEntry("Can't copy user-id to clipboard.", Logging.LogEntryType.Error_, "")
        End Try
    End Sub

    Private Sub btnDataPrivacy_Click(sender As Object, e As EventArgs) Handles btnDataPrivacy.Click
        Using _help As New ShowPrivacyHelper()
        End Using
    End Sub

    Private Shared Sub btnInfo_Email_Click(sender As Object, e As EventArgs) Handles btnInfo_Email.Click
        Message_ReasonForUsingEmailAddress()
    End Sub

    ''' <summary>
    ''' The same resource text is shown by btnCancel_Click, there with OK and Cancel buttons.
    ''' </summary>
    Private Shared Sub Message_ReasonForUsingEmailAddress()
        MessageBox.Show(String.Format(My.Resources.UserData_EmailAdress, Environment.NewLine), My.Resources.UserData_EmailAddress_Caption, MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    Private Sub chkAllwaysUseAutomatedRegistratiion_CheckedChanged(sender As Object, e As EventArgs) Handles chkAutomatedRegistrationAllowed.CheckedChanged
    End Sub

    ''' <summary>
    ''' Saves the inputs first, then reapplies localized resources, switches both thread cultures,
    ''' and notifies the global environment and this form's listeners. The stored layout is restored
    ''' only if a snapshot was already taken. Apply is then forced, so any language change needs a
    ''' new Apply before Ok.
    ''' </summary>
    Private Sub Setlanguage(ByVal Culture As String)
        _log.WriteLogEntry(String.Format("frmUserData Language Changed to {0}", Culture), Logging.LogEntryType.Info_, "")

        WroteDataToUserData()
        ' An exception while reapplying resources is swallowed, so the texts can stay in the
        ' previous language. "$this" also carries the form's ClientSize, so the size is kept.
        Dim formSize As Size = Me.Size
        Try
            Dim newCulture As New System.Globalization.CultureInfo(Culture)
            Dim res As New System.ComponentModel.ComponentResourceManager(Me.GetType())
            res.ApplyResources(Me, "$this", newCulture)
            ApplyRessourcesAllControls(Me, res, newCulture)
        Catch ex As Exception
            'Do Nothing
        End Try
        Me.Size = formSize

        System.Threading.Thread.CurrentThread.CurrentCulture = New System.Globalization.CultureInfo(Culture)
        System.Threading.Thread.CurrentThread.CurrentUICulture = New System.Globalization.CultureInfo(Culture)
        _GlobalEnvironment.OnLanguageChanged_(New EventArgs_String(Culture))
        _GlobalEnvironment.LanguageChangedByUserDataDialog = True
        _GlobalEnvironment.LanguageSelctedByUserDataDialog = Culture
        EnableLanguages()

        RaiseEvent OnLanguageChanged(New EventArgs_String(Culture))
        Dim dpiXfl As Double = GetDpiX()

        LabelDeviceDPI.Text = dpiXfl.ToString()

        ' InitialFrmUserData is set once the first show has stored the layout, so before that
        ' there is nothing to restore.
        If (_GlobalEnvironment.InitialFrmUserData) Then
            ReAssignTagContentToControl(Me)
            WorkAround_ReLocateLanguageButtons()
        End If

        btnApply.Enabled = True
        btnOk.Enabled = False

    End Sub

    ''' <summary>
    ''' Walks the control tree depth-first and applies each child's resources after its own
    ''' children. Each control is looked up by its Name.
    ''' </summary>
    Private Sub ApplyRessourcesAllControls(ByVal control As System.Windows.Forms.Control, ByVal resManager As System.ComponentModel.ComponentResourceManager, ByVal cInfo As System.Globalization.CultureInfo)
        For Each ctl As Control In control.Controls
            If (ctl.Controls.Count > 0) Then
                ApplyRessourcesAllControls(ctl, resManager, cInfo)
            End If
            resManager.ApplyResources(ctl, ctl.Name, cInfo)
        Next ctl
    End Sub

    ''' <summary>
    ''' Only enables buttons and never disables them, so a button enabled in the designer stays
    ''' enabled. The matches are exact: "ru" does not match "ru-RU".
    ''' </summary>
    Private Sub EnableLanguages()
        If (_CountryList.Contains("de-DE")) Then btnDe.Enabled = True
        If (_CountryList.Contains("en-GB")) Then btnGb.Enabled = True
        If (_CountryList.Contains("pl-PL")) Then btnPl.Enabled = True
        If (_CountryList.Contains("cs-CZ")) Then btnCs.Enabled = True
        If (_CountryList.Contains("it-IT")) Then btnIT.Enabled = True
        If (_CountryList.Contains("nl-NL")) Then btnNL.Enabled = True
        If (_CountryList.Contains("fr-FR")) Then btnFR.Enabled = True
        If (_CountryList.Contains("zh-CHS")) Then btnCHS.Enabled = True
        If (_CountryList.Contains("ru")) Then btnRu.Enabled = True
        If (_CountryList.Contains("nb-NO")) Then btnNO.Enabled = True
        If (_CountryList.Contains("en-US")) Then btnUs.Enabled = True
        If (_CountryList.Contains("es")) Then btnEs.Enabled = True
    End Sub

    ''' <summary>
    ''' Each language button calls Setlanguage before ChangeCountryDependingOnLanguage, so the
    ''' combos are refilled in the new UI culture.
    ''' </summary>
    Private Sub btnDe_Click(sender As Object, e As EventArgs) Handles btnDe.Click
        Setlanguage("de-DE")
        ChangeCountryDependingOnLanguage("DE")
    End Sub

    Private Sub btnGb_Click(sender As Object, e As EventArgs) Handles btnGb.Click
        Setlanguage("en-GB")
        ChangeCountryDependingOnLanguage("GB")
    End Sub

    Private Sub btnPl_Click(sender As Object, e As EventArgs) Handles btnPl.Click
        Setlanguage("pl-PL")
        ChangeCountryDependingOnLanguage("PL")
    End Sub

    Private Sub btnCs_Click(sender As Object, e As EventArgs) Handles btnCs.Click
        Setlanguage("cs-CZ")
        ChangeCountryDependingOnLanguage("CZ")
    End Sub

    Private Sub btnIT_Click(sender As Object, e As EventArgs) Handles btnIT.Click
        Setlanguage("it-IT")
        ChangeCountryDependingOnLanguage("IT")
    End Sub

    Private Sub btnNL_Click(sender As Object, e As EventArgs) Handles btnNL.Click
        Setlanguage("nl-NL")
        ChangeCountryDependingOnLanguage("NL")
    End Sub

    Private Sub btnFR_Click(sender As Object, e As EventArgs) Handles btnFR.Click
        Setlanguage("fr-FR")
        ChangeCountryDependingOnLanguage("FR")
    End Sub

    Private Sub btnCHS_Click(sender As Object, e As EventArgs) Handles btnCHS.Click
        Setlanguage("zh-CN")
        ChangeCountryDependingOnLanguage("CN")
    End Sub

    Private Sub btnRu_Click(sender As Object, e As EventArgs) Handles btnRu.Click
        Setlanguage("ru-RU")
        ChangeCountryDependingOnLanguage("RU")
    End Sub

    Private Sub btnNO_Click(sender As Object, e As EventArgs) Handles btnNO.Click
        Setlanguage("nb-NO")
        ChangeCountryDependingOnLanguage("NO")
    End Sub

    Private Sub btnUs_Click(sender As Object, e As EventArgs) Handles btnUs.Click
        Setlanguage("en-US")
        ChangeCountryDependingOnLanguage("US")
    End Sub

    Private Sub btnEs_Click(sender As Object, e As EventArgs) Handles btnEs.Click
        Setlanguage("es-ES")
        ChangeCountryDependingOnLanguage("ES")
    End Sub

    ''' <summary>
    ''' Refills both combos in the current UI culture, then stores the given code and selects it.
    ''' The salutation selection survives because Setlanguage has already saved Gender into
    ''' _UserData. A code missing from the table selects -1.
    ''' </summary>
    Private Sub ChangeCountryDependingOnLanguage(CountryTwoLetterCode As String)
        If cboCountry.Items.Count > 0 Then
            cboCountry.Items.Clear()
            Fill_CountryCombo()
        End If
        If cboSalutaion.Items.Count > 0 Then
            cboSalutaion.Items.Clear()
            Fill_SalutationCombo()
        End If
        _UserData.Country = CountryTwoLetterCode
        cboCountry.SelectedIndex = _iso.FindIndex(AddressOf FindIndexByGivenCountry)
        lblVal_UserID.Text = _UserData.GUID
    End Sub

    Public Property UserDataEx() As UserDataEx
        Get
            Return Me._UserDataEx
        End Get
        Set(ByVal Value As UserDataEx)
            Me._UserDataEx = Value
        End Set
    End Property

    ''' <summary>
    ''' Moves the language buttons and the bottom buttons onto fixed rows at higher DPI: 120 to 139
    ''' uses rows 10 and 50, and 140 or more uses 15 and 60. Below 120 nothing moves.
    ''' </summary>
    Private Sub WorkAround_ReLocateLanguageButtons()
        Dim OffsetLocationFirstRow As Integer
        Dim OffsetLocationSecondRow As Integer
        Dim Workaround As Boolean
        Dim dpiXfl As Double = GetDpiX()

        If (dpiXfl >= 120 AndAlso dpiXfl <= 139) Then
            Workaround = True
            OffsetLocationFirstRow = 10
            OffsetLocationSecondRow = 50
        ElseIf (dpiXfl >= 140) Then
            Workaround = True
            OffsetLocationFirstRow = 15
            OffsetLocationSecondRow = 60
        End If
        If (Workaround = True) Then
            btnDe.Location = New Point(btnDe.Location.X, OffsetLocationFirstRow)
            btnGb.Location = New Point(btnGb.Location.X, OffsetLocationFirstRow)
            btnPl.Location = New Point(btnPl.Location.X, OffsetLocationFirstRow)
            btnCs.Location = New Point(btnCs.Location.X, OffsetLocationFirstRow)
            btnFR.Location = New Point(btnFR.Location.X, OffsetLocationFirstRow)
            btnNL.Location = New Point(btnNL.Location.X, OffsetLocationFirstRow)
            btnIT.Location = New Point(btnIT.Location.X, OffsetLocationFirstRow)
            btnRu.Location = New Point(btnRu.Location.X, OffsetLocationFirstRow)
            btnCHS.Location = New Point(btnCHS.Location.X, OffsetLocationFirstRow)
            btnNO.Location = New Point(btnNO.Location.X, OffsetLocationFirstRow)
            btnUs.Location = New Point(btnUs.Location.X, OffsetLocationFirstRow)
            btnEs.Location = New Point(btnEs.Location.X, OffsetLocationFirstRow)

            btnDataPrivacy.Location = New Point(btnDataPrivacy.Location.X, OffsetLocationSecondRow)
            ' Ok and Cancel are chained 10 pixels apart to the right of the privacy button. If its
            ' Right is 300, Ok starts at 310, and with Ok 80 wide, Cancel starts at 400.
            btnOk.Location = New Point(btnDataPrivacy.Right + 10, OffsetLocationSecondRow)
            btnCancel.Location = New Point(btnOk.Right + 10, OffsetLocationSecondRow)
            Me.Invalidate()
            Me.Update()
            btnApply.Location = New Point(btnEs.Location.X, OffsetLocationSecondRow)
            PanelBorderRight.Size = New Size(4, Me.Height)
            panelBorderLeft.Size = New Size(4, Me.Height)
            LabelStarCountry.Location = New Point(66, 44)
            panelBottom.BackColor = Color.WhiteSmoke
            Me.Update()
        End If

    End Sub

    ''' <summary>
    ''' Restores every named control, children first, from the stored snapshot. It then sizes the
    ''' country combo for the current DPI: 24 pixels at 96 DPI and 24 × 144 / 96 = 36 at 144 DPI.
    ''' AutoSize is turned off so the height is kept.
    ''' </summary>
    Private Sub ReAssignTagContentToControl(control As Control)

        For Each ctl_ As Control In control.Controls
            If (ctl_.Controls.Count > 0) Then
                ReAssignTagContentToControl(ctl_)
            End If
            If (ctl_ IsNot Nothing AndAlso Not String.IsNullOrEmpty(ctl_.Name)) Then
                RestoreTag(ctl_, ctl_.Name)
            End If
        Next

        Dim dpiXfl As Double = GetDpiX()
        cboCountry.Height = CInt(24.0 * (dpiXfl / 96.0))
        cboCountry.AutoSize = False

        Me.Update()
    End Sub

    ''' <summary>
    ''' The Graphics object is created for this form and disposed by Using after the horizontal DPI
    ''' is read.
    ''' </summary>
    Private Function GetDpiX() As Single
        Using g As Graphics = CreateGraphics()
            Return g.DpiX
        End Using
    End Function

    ''' <summary>
    ''' Uses the first stored entry whose name matches exactly, so controls sharing a name in
    ''' different containers all receive that one entry. A name with no entry leaves the control
    ''' unchanged.
    ''' </summary>
    Private Sub RestoreTag(ctl_ As Control, Ctl_Name As String)
        For Each x In _list
            If (x.Name.Equals(Ctl_Name)) Then
                Dim ctl As ControlTagInfo = x
                If (ctl Is Nothing) Then Exit For
                ctl_.Location = ctl.Location
                ctl_.Size = CType(ctl.Size, Size)
                Me.Update()
                Exit Sub
            End If
        Next
    End Sub


    ''' <summary>
    ''' Mirrors ReAssignTagContentToControl with the same depth-first walk and the same skipping of
    ''' unnamed controls. Entries are therefore recorded in the order they are later looked up.
    ''' </summary>
    Private Sub CreateControlTag(control As Control)
        For Each ctl_ As Control In control.Controls
            If (ctl_.Controls.Count > 0) Then
                CreateControlTag(ctl_)
            End If
            If (ctl_ IsNot Nothing AndAlso Not String.IsNullOrEmpty(ctl_.Name)) Then
                AssignLocationInfoToControlTag(ctl_, ctl_.Name)
            End If
        Next
    End Sub


    Private Sub AssignLocationInfoToControlTag(ctl_ As Control, Ctl_Name As String)
        ' Size is stored as a Point, and RestoreTag converts it back to a Size.
        _list.Add(New ControlTagInfo() With {.Name = Ctl_Name, .Location = ctl_.Location, .Size = CType(ctl_.Size, Point)})
    End Sub

    Private Sub GroupBox_OptionalData_Enter(sender As Object, e As EventArgs) Handles GroupBox_OptionalData.Enter

    End Sub

    ''' <summary>
    ''' Saves the inputs, then shows the consent dialog modally with the shared data object. Apply
    ''' is enabled only if that dialog was closed through its accept button and an email is stored.
    ''' The error marker and the stored layout are refreshed afterwards.
    ''' </summary>
    Private Sub btnDSGVO_Click(sender As Object, e As EventArgs) Handles btnDSGVO.Click
        WroteDataToUserData()
        _DataDSVGO = _HandelDSGVO.DataDSGVO
        If (_DataDSVGO IsNot Nothing) Then
            Using HelpMessageDSGVO As New frmDSGVO(_DataDSVGO)
                HelpMessageDSGVO.ShowDialog()
            End Using
            If (_DataDSVGO.IsDSGVOFormClosedViaAcceptedButton = True) Then
                If Not String.IsNullOrEmpty(_UserData.Email.ToString()) Then
                    btnApply.Enabled = True
                End If
            End If
        End If
        EvaluateErrorPrividerDSGVO()
        ReAssignTagContentToControl(Me)
    End Sub

    ''' <summary>
    ''' Shows the consent error unless consent data exists and IsConsentRegistration is set. This is
    ''' a different flag from the accept-button flag that controls Apply.
    ''' </summary>
    Private Sub EvaluateErrorPrividerDSGVO()
        _DataDSVGO = _HandelDSGVO.DataDSGVO
        If (_DataDSVGO IsNot Nothing) Then
            If (_DataDSVGO.IsConsentRegistration = True) Then
                Me.ErrorProviderDSGVO.SetError(btnDSGVO, String.Empty)
            Else
                Me.ErrorProviderDSGVO.SetError(btnDSGVO, My.Resources.ErrorProviderConsentNotObtained)
            End If
        Else
            Me.ErrorProviderDSGVO.SetError(btnDSGVO, My.Resources.ErrorProviderConsentNotObtained)
        End If
    End Sub

    ''' <summary>
    ''' Despite its name, it handles Validating, which ValidateChildren triggers because OnLoad sets
    ''' CausesValidation on the button.
    ''' </summary>
    Private Sub btnDSGVO_Validated(sender As Object, e As EventArgs) Handles btnDSGVO.Validating
        EvaluateErrorPrividerDSGVO()
    End Sub

End Class
