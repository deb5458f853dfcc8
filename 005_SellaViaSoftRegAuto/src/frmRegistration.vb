Imports System.Management
Imports System.Threading
Imports System.Windows.Forms
Imports SellaVia.SoftReg
Imports VB = Microsoft.VisualBasic
Imports System.ComponentModel

Partial Public Class frmRegistration
  Inherits System.Windows.Forms.Form
  Implements ISoftRegAuto_frmRegistration, ISoftRegAuto_frmRegistrationEx

#Region " Events "

  ''' <summary>
  ''' Raised only in the web-request completion handler, after an accepted answer has been activated
  ''' and logging has been stopped; listeners receive this form and EventArgs.Empty.
  ''' </summary>
  Public Event UnLock As ISoftRegAuto_frmRegistration.UnLockEventHandler Implements ISoftRegAuto_frmRegistration.UnLock
  ''' <summary>
  ''' Raised only by the OK/Start button, after the change in remaining term has been logged and
  ''' just before the form closes.
  ''' </summary>
  Public Event Start As System.EventHandler Implements ISoftRegAuto_frmRegistration.Start
  ''' <summary>
  ''' Raised only when GlobalEnvironment reports a language change, after this form has re-applied
  ''' its own resources, passing the same culture name on.
  ''' </summary>
  Public Event OnLanguageChanged As ISoftRegAuto_frmRegistration.OnLanguageChangedEventHandler Implements ISoftRegAuto_frmRegistration.OnLanguageChanged

  ''' <summary>
  ''' Raised only by Cancel when the form was opened from the splash screen and four or fewer days
  ''' remain; it fires after Close and before Application.Exit.
  ''' </summary>
  Public Event OnRegistrationCancelled As ISoftRegAuto_frmRegistrationEx.OnRegistrationCancelledEventHandler Implements ISoftRegAuto_frmRegistrationEx.OnRegistrationCancelled

#End Region

#Region "Fields "

  ''' <summary>
  ''' Shared singleton; WithEvents lets the handlers below react to its trigger-request,
  ''' language-changed, user-info-submitted, request-status and enable-button events, so other parts
  ''' of the program can drive this form.
  ''' </summary>
  Private WithEvents _GlobalEnvironment As GlobalEnvironment

  ''' <summary>
  ''' Singleton consent handler; Get_AgentVersion re-reads its data to build the consent flags in
  ''' the Agent string.
  ''' </summary>
  Private WithEvents _HandelDSGVO As HandleDSGVO

  ''' <summary>
  ''' Passed on only when Initiate_AutoSoftReg creates _AutoReg; the InitAutoSoftReg instances built
  ''' inside CheckUserData always receive False instead.
  ''' </summary>
  Private _UseTestServer As Boolean
  ''' <summary>
  ''' Saved location and size per control name, taken from
  ''' GlobalEnvironment.ListTagsFrmRegistration; CreateControlTag appends to it and RestoreTag looks
  ''' entries up by name.
  ''' </summary>
  Dim _listContrlTagInfo As List(Of ControlTagInfo)

  ''' <summary>
  ''' Controls If Form only one time initialize 
  ''' </summary>
  ''' <remarks>Is a trick for Language change </remarks>
  Private _FormIsInitialized As Boolean

  ''' <summary>
  ''' IHDSoftReg
  ''' </summary> 
  Private _SoftReg As SoftReg.IHDSoftReg

  ''' <summary>
  ''' IHDSoftReg
  ''' </summary> 
  Private _SoftRegEx As SoftReg.IHDSoftReg3rdParty

  ''' <summary>
  ''' Created lazily by Initiate_AutoSoftReg; RequestWebservice copies the current request key into
  ''' its UserData before building each request, and Show_Edit_UserData replaces its UserData after
  ''' edits.
  ''' </summary>
  Private _AutoReg As InitAutoSoftReg
  ''' <summary>
  ''' Assigned on the worker thread by RequestWebservice and read in the completion handler on the
  ''' UI thread; when registration is not allowed no new request is made and the field is left as it
  ''' was.
  ''' </summary>
  Private _req As Webrequest


  ''' <summary>
  ''' Warning Limit RemainingPeriod in Days
  ''' </summary>
  Private Const _WarningLimitRemainingPeriod As Integer = 30

  ''' <summary>
  ''' Holds the Activation code
  ''' </summary>
  Private AuthorisationCode As String
  ''' <summary>
  ''' The +key as typed, upper-cased; after a +key activation it is written back into the code box
  ''' in place of the derived authorisation key.
  ''' </summary>
  Private _PlusKey_Portable As String

  ''' <summary>
  '''  Saves the name of the current program in user folder relative to Windows XP type
  ''' </summary>
  ''' <remarks></remarks>
  Private _ProgramRegFileName As String

  ''' <summary>
  '''Stores UserData.xml
  ''' </summary>
  ''' <remarks>UserData is userdata.xml, set from the Parent</remarks>
  Private _UserData As UserData

  ''' <summary>
  ''' Holds the user-defined warning limit, the prompt flag and the marketing-change flags; loaded
  ''' or created by CheckUserDataEx and serialised back after the settings dialog or a submitted
  ''' change.
  ''' </summary>
  Private _UserDataEx As UserDataEx

  ''' <summary>
  ''' DSGVO-Data
  ''' </summary>
  Private _DataDSVGO As DSGVO_Data

  ''' <summary>
  ''' Full path of the admin registration-info XML file, built in OnLoad under the program-data
  ''' folder from AccessFileSystem.
  ''' </summary>
  Private _RegInfoFileAdmin As String

  ''' <summary>
  ''' Notifies if the request was initiated by alterations of user data.
  ''' </summary>
  ''' <remarks>The parameter cannot be transmitted via event. That's why the property was defined.</remarks>
  Private _RequestInitiatedByChangedUserData As Boolean

  ''' <summary>
  ''' Represents the VB.user file in the local user folder relative to Windows XP and the Windows 7 equivalent folder.
  ''' </summary>
  Private _FileName_UserRegData As String
  ''' <summary>
  ''' Path of the extended-settings file, taken from HandleUserData in CheckUserDataEx.
  ''' </summary>
  Private _FileName_UserRegDataEx As String

  ''' <summary>
  ''' Result of DetectEmailClient at construction; the debug-only button toggles it, and it is
  ''' passed to EmailHandling when a request is sent by email.
  ''' </summary>
  Private _SystemHasEmailClient As Boolean

  ''' <summary>
  ''' A counter te refresh the progress bar
  ''' </summary>
  ''' <remarks></remarks>
  Private _ticks As Integer

  ''' <remarks>Tests regex for email address format ok</remarks>
  Private _isEmailOk As Boolean

  ''' <summary>
  ''' Mouse current position 
  ''' </summary>
  ''' <remarks></remarks>
  Private _CurrentPosition As System.Drawing.Point

  ''' <summary>
  ''' Mouse current button
  ''' </summary>
  ''' <remarks></remarks>
  Private _MouseButton As System.Windows.Forms.MouseButtons

  ''' <summary>
  ''' Logging singleton; it is stopped on FormClosing, by the OK button and before UnLock is raised.
  ''' </summary>
  Private _log As Logging
  Private _ActivationHasChanged As Boolean

  ''' <summary>
  ''' Is current RemainingDays at startup;
  ''' is used to compare which valid period is chosen from server 
  ''' </summary>
  Private _PreviousRemainingDays As Integer
  ''' <summary>
  ''' True when the form is shown from the splash screen: this shows Cancel, labels the OK button
  ''' Start, disables window dragging and enables the warning-threshold check in OnLoad.
  ''' </summary>
  Private _CalledFromSplash As Boolean

  ''' <summary>
  ''' Created by DisplayOnlineStatus on the connection worker or lazily by Execute_ManuellRequest;
  ''' its IsOnline and NetWorkStatus decide the status icon and the wait before a manual request.
  ''' </summary>
  Private _Connection As Connection

  Private _ActivatedWithPluskey As Boolean

  ''' <summary>
  ''' Set only by ProgramIsRegisteredByPlusKey; while True, the first paint does not start an
  ''' automatic online request.
  ''' </summary>
  Private _PlusKeyFound As Boolean

  ''' <summary>
  ''' True after the connection check found the machine online, False when offline or undecided;
  ''' passed to EmailHandling.
  ''' </summary>
  Private _FlagEmailOnlineStatus As Boolean
  ''' <summary>
  ''' Culture names of the available satellite assemblies, from FindLanguage; handed to
  ''' InitAutoSoftReg, the user-data dialog and the language selector.
  ''' </summary>
  Private _ListOfSatelliteAssemlies As List(Of String)

  ''' <summary>
  ''' When True, the header shows the no-grace-period text, CheckFromSettings is called with 0 and
  ''' the baseline remaining days is 0.
  ''' </summary>
  Private _IsWithoutGracePeriod As Boolean
  ''' <summary>
  ''' Both this and _WindowTransparent must be True for the form to dim when it loses focus.
  ''' </summary>
  Private _UseTransparent As Boolean
  Private _WindowTransparent As Boolean
  ''' <summary>
  ''' Caption of the email button in the current language, captured by SetFormTitel and Setlanguage
  ''' and put back when offline mode is switched off.
  ''' </summary>
  Private _btnEmailText As String
  ''' <summary>
  ''' Non-empty only for a third-party program; it then changes the save path, the product name sent
  ''' with requests and the name shown in confirmation messages.
  ''' </summary>
  Private _3rdPartySoftwareName As String

#End Region

#Region " Init "

  ''' <summary>
  ''' Called from the constructor and on every paint, so caption, version and build date follow the
  ''' current UI culture; the build date is the last-write date of the executing assembly's file,
  ''' formatted yyyy-MM-dd.
  ''' </summary>
  Private Sub SetFormTitel()
    Me.Text = String.Format(" {0} - {1} ", My.Resources.MsgBox_Caption, System.Threading.Thread.CurrentThread.CurrentUICulture.NativeName)
    lblVersion.Text = System.Reflection.Assembly.GetExecutingAssembly.GetName.Version.ToString()
    lblBuildDateValue.Text = System.IO.File.GetLastWriteTime(System.Reflection.Assembly.GetExecutingAssembly.Location).Date.ToString("yyyy-MM-dd")
    _btnEmailText = btnEmail.Text.ToString()
  End Sub

#Region "Transparency"
  ''' <summary>
  ''' Read together with _UseTransparent in OnDeactivate; setting it False keeps the form fully
  ''' opaque when inactive.
  ''' </summary>
  Public Property WindowTransparent() As Boolean
    Get
      Return Me._WindowTransparent
    End Get
    Set(ByVal Value As Boolean)
      Me._WindowTransparent = Value
    End Set
  End Property

#End Region

#Region "Countdown"

  ''' <summary>
  '''Set Countdown Header text and controls visibility, width and position of the text
  ''' </summary>
  ''' <remarks></remarks>
  Private Sub Set_HeaderText()
    ' The Select order matters: a term of 0 or less is taken by the first case, so "0 To 3" only
    ' matches 1 to 3. Examples: -2 gives the expired text, 2 the grace text in dark red, 15 the
    ' limited-period text in gray, and 30 falls to Case Else because the check is strictly below
    ' 30.
    Dim remainingDaysFirstStart As Integer = Me._SoftReg.RemainingTerm
    _log.WriteLogEntry(String.Format("Remaing days {0}", Me._SoftReg.RemainingTerm), Logging.LogEntryType.Info_, "")
    ' The no-grace-period text takes precedence over every remaining-term case and is drawn in a
    ' bold red Segoe UI font.
    If Me.IsWithoutGracePeriod Then
      lblHeader_1.Text = String.Format(My.Resources.PleaseNoteX0InstallationProcedureWithNoGracePeriod, Environment.NewLine, CommonData.PackageNameForInstallation)
      lblHeader_1.ForeColor = Color.Red
      lblHeader_1.Font = New Font("Segoe UI", 10, FontStyle.Bold)
    Else
      Select Case remainingDaysFirstStart
        Case Is <= 0
          lblHeader_1.Text = My.Resources.Info_IsExpiredNeedOfActivation
          lblHeader_1.ForeColor = Color.Red
        Case 0 To 3
          lblHeader_1.Text = String.Format(My.Resources.Info_RuningWithGracePeriod, Me._SoftReg.RemainingTerm)
          ' Dark red built from RGB 204, 0, 51.
          lblHeader_1.ForeColor = Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(51, Byte), Integer))
        Case Is < _WarningLimitRemainingPeriod
          lblHeader_1.Text = String.Format(My.Resources.Info_RuningLimitedTimePeriod, remainingDaysFirstStart)
          lblHeader_1.ForeColor = Color.DimGray
        Case Else
          lblHeader_1.Text = My.Resources.Info_RuningWithoutLimitations
          lblHeader_1.ForeColor = SystemColors.WindowText
      End Select
    End If
  End Sub

#End Region

#Region "Get Agent"
  ''' <summary>
  ''' Populates the property Agent of the UserReg.dat file
  ''' </summary>
  ''' <remarks></remarks>
  Private Sub Get_AgentVersion(ByVal _userData As UserData)

    ' The consent parts stay empty if reading the consent data throws, because the Catch is empty;
    ' the Finally block still writes Agent. With all three consents given the result is "Agent
    ' <version> R(x) I(x) M(x)"; if the read fails it is "Agent <version>" followed by blanks.
    Dim consentRegistration As String = String.Empty
    Dim consentInformation As String = String.Empty
    Dim consentMarketing As String = String.Empty

    Try
      _HandelDSGVO.Read_DSGVO_Data()
      consentRegistration = If(_HandelDSGVO.DataDSGVO.IsConsentRegistration, "R(x)", "R(-)")
      consentInformation = If(_HandelDSGVO.DataDSGVO.IsConsentInformation, "I(x)", "I(-)")
      consentMarketing = If(_HandelDSGVO.DataDSGVO.IsConsentMarketing, "M(x)", "M(-)")

    Catch ex As Exception

    Finally
      _userData.Agent = String.Format("Agent {0} {1} {2} {3}", Reflection.Assembly.GetExecutingAssembly.GetName.Version,
                                      consentRegistration,
                                      consentInformation,
                                      consentMarketing)
      ' The same string goes to GlobalEnvironment.Agent, which RequestWebservice logs and the
      ' debug label, CheckDSGVOData and the consent button copy back into _UserData.
      _GlobalEnvironment.Agent = _userData.Agent
    End Try

  End Sub


#End Region

  ''' <summary>
  ''' Logs whether the form came from the splash or the menu, then the request code and an
  ''' expiration date one day earlier than the stored ExpirationDate; ProcessActivation logs the
  ''' date the same way.
  ''' </summary>
  Private Sub LogEntry_Constructor()
    Dim currentUICulture As System.Globalization.CultureInfo = System.Threading.Thread.CurrentThread.CurrentUICulture
    Select Case Me.CalledfromSplash
      Case False
        _log.WriteLogEntry(String.Format("Loading registration form {0} {1}", "from Menue",
                                         currentUICulture.NativeName), Logging.LogEntryType.Info_, "")
      Case True
        _log.WriteLogEntry(String.Format("Loading registration form {0} {1}", "from splash",
                                         currentUICulture.NativeName), Logging.LogEntryType.Info_, "")
    End Select
    currentUICulture = Nothing
    With _log
      .WriteLogEntry(String.Format("Current expiration date {0}", (Me._SoftReg.ExpirationDate - New TimeSpan(1, 0, 0, 0)).ToShortDateString), Logging.LogEntryType.Info_, "")
      .WriteLogEntry(String.Format("Request code {0}", Me._SoftReg.Requestkey), Logging.LogEntryType.Info_, "")
    End With
  End Sub

#Region " OOP NEW() "
  ''' <summary>
  ''' The counstructor
  ''' </summary>
  ''' <param name="SoftReg"></param>
  ''' <param name="CallingFromSplash"></param>
  ''' <param name="UseTestServer"></param>
  Public Sub New(ByVal SoftReg As SellaVia.SoftReg.IHDSoftReg, ByVal CallingFromSplash As Boolean, Optional ByVal UseTestServer As Boolean = False,
                 Optional ByVal SystemHasEmailClient As Boolean = True, Optional ByVal NoGracePeriod As Boolean = False, Optional ByVal ProgramName3rdParty As String = "")
    ' The order below is relied on: fields are set before InitializeComponent, the log is opened
    ' before any entry is written, and _SoftReg, the satellite list and the grace flag are
    ' assigned before CheckUserData, DisplayCurrentRegInfo and Initiate_AutoSoftReg use them.
    MyBase.New()
    _GlobalEnvironment = SellaVia.SoftRegAuto.GlobalEnvironment.GetInstance()
    _HandelDSGVO = HandleDSGVO.GetInstance


    ' Layout list shared through GlobalEnvironment, so a capture made by an earlier instance of
    ' this form can be restored here.
    _listContrlTagInfo = _GlobalEnvironment.ListTagsFrmRegistration
    ''Set all fields


    _SoftReg = Nothing
    _SoftRegEx = Nothing
    _AutoReg = Nothing
    AuthorisationCode = String.Empty
    _PlusKey_Portable = String.Empty
    _RegInfoFileAdmin = String.Empty
    _CurrentPosition = Nothing
    _MouseButton = Nothing
    _log = Logging.GetInstance()
    _Connection = Nothing
    _ListOfSatelliteAssemlies = New List(Of String)
    _UseTransparent = True
    _WindowTransparent = True
    _btnEmailText = String.Empty
    _3rdPartySoftwareName = String.Empty


    InitializeComponent()

    Try
      ' A failure to open the log file is swallowed; later WriteLogEntry calls are still made.
      _log.CreateOrOpenLogFile()
    Catch ex As Exception

    End Try

    Try
      ' The cast to the third-party interface is only tried when a program name is given; an
      ' invalid cast is logged and construction continues with _SoftRegEx left Nothing.
      If Not String.IsNullOrEmpty(ProgramName3rdParty) Then

        _SoftRegEx = CType(SoftReg, IHDSoftReg3rdParty)

        _log.WriteLogEntry(String.Format("Initialisierung von IHDSoftReg3rdParty für {0}", ProgramName3rdParty), Logging.LogEntryType.Info_, "")
      End If
    Catch ex As Exception
      _log.WriteLogEntry(String.Format("Initialisierung von IHDSoftReg3rdParty - {0}", ex.Message), Logging.LogEntryType.Exception_, "")
    End Try


    ' Construction stops here when no SoftReg is given, after a message box, so none of the
    ' loading, worker start or display below runs.
    If System.Object.Equals(SoftReg, Nothing) Then
      _log.WriteLogEntry(String.Format("frmRegistration.New() SoftReg is Null -  failed. Further processing is terminated here."), Logging.LogEntryType.Exception_, "")
      MessageBox.Show(String.Format("The Software Registration can't initialize.{0}Further processing is terminated here.", Environment.NewLine), "SoftRegAuto.frmRegistration", MessageBoxButtons.OK, MessageBoxIcon.Stop)
      Exit Sub
    End If

    ' Both workers need progress and cancellation enabled before RunWorkerAsync is called.
    Me.BackgroundWorker_Request.WorkerReportsProgress = True
    Me.BackgroundWorker_Request.WorkerSupportsCancellation = True
    Me.BackgroundWorker_Connection.WorkerReportsProgress = True
    Me.BackgroundWorker_Connection.WorkerSupportsCancellation = True
    Dim ClientDetection As DetectEmailClient = New DetectEmailClient
    Me._SystemHasEmailClient = ClientDetection.ClientFound
    _log.WriteLogEntry(String.Format("System has Email Client = {0}", Me._SystemHasEmailClient), Logging.LogEntryType.Info_, "")
    If Me._SystemHasEmailClient Then
      _log.WriteLogEntry(String.Format("System Email Client: {0}", ClientDetection.EmailClient), Logging.LogEntryType.Info_, "")
    End If

    ' Starts the connectivity check; its completion handler sets the status icon.
    ' DisplayOnlineStatus_Result is also called directly further down, so whichever of the two
    ' runs later decides what is shown.
    Me.BackgroundWorker_Connection.RunWorkerAsync()


    Application.EnableVisualStyles()

    Me.lblPlusKey.Visible = False

    _3rdPartySoftwareName = ProgramName3rdParty

    ' Must come before CheckUserData and Initiate_AutoSoftReg, which pass this list to
    ' InitAutoSoftReg.
    _ListOfSatelliteAssemlies = New FindLanguage().Result

    Me.IsWithoutGracePeriod = NoGracePeriod
    Me._UseTestServer = UseTestServer

    Me._SoftReg = SoftReg
    Me._CalledFromSplash = CallingFromSplash
    If Me._CalledFromSplash Then
      btnCancel.Visible = True
    End If

    SetFormTitel()

    ' Extended settings load first, then user data, then consent data; CheckDSGVOData may show the
    ' consent dialog modally during construction and copies the Agent into _UserData, so the user
    ' data must already be loaded.
    CheckUserDataEx()
    CheckUserData()
    CheckDSGVOData()


    ' With a debugger attached the debug tab is filled in; otherwise the last tab page is removed,
    ' so the debug page has to stay last in the designer order.
    If Debugger.IsAttached Then
      lblLog.Visible = True
      lblLog.Text = String.Format("{0} {1}", "Log:", System.Diagnostics.Debugger.IsAttached)

      lblDebugCurrentUICultureValue.Text = System.Threading.Thread.CurrentThread.CurrentUICulture.DisplayName.ToString
      lblOsVersionValue.Text = CommonData.OperatingSystem().ToString()
      LabelAgent.Text = _GlobalEnvironment.Agent
    Else
      TabControl1.TabPages.RemoveAt(TabControl1.TabPages.Count - 1)
    End If

    Try
      ' AuthorisationCode starts as the stored answer key; the Closing handler compares against
      ' it. If reading the key throws, manual activation is disabled for this instance.
      Me.AuthorisationCode = Me._SoftReg.Answerkey
      DisplayCurrentRegInfo()
    Catch ex As Exception
      _log.WriteLogEntry(String.Format("frmRegistration.New() AuthorisationCode = _SoftReg.Answerkey failed"), Logging.LogEntryType.Exception_, "")
      MessageBox.Show(String.Format("{0}{1}AuthorisationCode = _SoftReg.Answerkey", ex.Message, Environment.NewLine), "SoftRegAuto.frmRegistration", MessageBoxButtons.OK, MessageBoxIcon.Error)
      btnActivate.Enabled = False
    End Try

    DisplayOnlineStatus_Result()
    ' Baseline the OK button compares with to log whether the term was extended, shortened or
    ' unchanged.
    Me._PreviousRemainingDays = If(Me.IsWithoutGracePeriod, 0, Me._SoftReg.RemainingTerm)

    Initiate_AutoSoftReg()
    DrawRegistrationInfo_RemainingTerm()

    LogEntry_Constructor()

    Me.picActivationResult.Visible = False
    Me.Set_HeaderText()
    SetToolTips()
    ' AccessFileSystem.Load must run before FileName is read; that path is where the registration
    ' is saved and whose owner is checked.
    AccessFileSystem.Load()

    Me._ProgramRegFileName = AccessFileSystem.FileName
    Me.Update()
  End Sub

  Protected Overrides Sub OnClosing(ByVal e As System.ComponentModel.CancelEventArgs)
    MyBase.OnClosing(e)
  End Sub


  ''' <summary>
  ''' Flag to save the last SendEmailViaWebserviceCheckBox 
  ''' </summary>
  ''' <remarks></remarks>
  Protected Overrides Sub OnLoad(e As EventArgs)
    MyBase.OnLoad(e)

    ' Keeps the original caption in Tag so the completion handler and SuccessfullyActivated can
    ' restore it after "request is running" has replaced it.
    btnRequestOnline.Tag = btnRequestOnline.Text.ToString

    ' Applies a language chosen earlier in the user-data dialog, since that choice is only
    ' recorded in GlobalEnvironment.
    If _GlobalEnvironment.LanguageChangedByUserDataDialog = True Then
      Setlanguage(_GlobalEnvironment.LanguageSelctedByUserDataDialog.ToString)
    End If

    btnRequestOnline.Enabled = Not _GlobalEnvironment.IsRequestingWebservice


    btnAllowEmail.Visible = Debugger.IsAttached

    frmRegistration_HintTextPlusKey()

    ' A stored +key for the current request key marks the program as +key-registered; without one
    ' the flag is cleared. Nothing happens when user data or the request key is missing.
    If Not _UserData Is Nothing Then
      If Not String.IsNullOrEmpty(Me._SoftReg.Requestkey) Then
        Dim HandlePlusKey As IHandlePlusKey = New HandlePlusKey(_UserData, _SoftReg.Requestkey, _FileName_UserRegData)
        If HandlePlusKey.DataOk = True AndAlso HandlePlusKey.HasKey = True Then
          ProgramIsRegisteredByPlusKey()
        Else
          Me.ActivatedWithPluskey = False
        End If
      End If
    End If


    CheckForChangedDataPolicyAndInformTheUser()

    ' May activate silently from an administrator-provided +key before the user does anything.
    Handle_AdminDalnonoRegInfo_ForAutoRegistration()

    ' Needs _UserDataEx loaded by CheckUserDataEx; when that failed the threshold check is
    ' skipped.
    Handle_UserDefinedWarningTreshold()

    LinkLabel_Mail.Text = GlobalEnvironment.emailDalnonoSoftwareRegistration.Trim()

  End Sub
  Protected Overrides Sub OnPaint(e As PaintEventArgs)
    MyBase.OnPaint(e)

    picPlusKey.Visible = Me.ActivatedWithPluskey

    SetFormTitel()

    ' A Static local in an instance method exists once per form, so the automatic request is
    ' considered only on the first paint of each instance.
    Static DoOnce As Boolean

    If Not DoOnce Then
      DoOnce = True
      If Not _UserData Is Nothing Then
        ' An automatic request needs no +key found, 30 or fewer days left, the web service enabled
        ' in user data, a valid email and an idle worker. IsEmailOk may show a message and open
        ' the user-data dialog inside this paint.
        If _PlusKeyFound = False AndAlso Me._SoftReg.RemainingTerm <= _WarningLimitRemainingPeriod Then
          BackColor = SystemColors.Window
          If _UserData.UseWebservice = True Then
            Dim YesItIsOK = IsEmailOk()
            Me.Update()
            If YesItIsOK = True Then
              If Me.BackgroundWorker_Request.IsBusy = False Then
                StartOnlineRequestToWebservice()
              End If
            End If
          End If
        End If
      End If
    End If
  End Sub

  Protected Overrides Sub OnShown(e As EventArgs)
    MyBase.OnShown(e)
    Debug.WriteLine(String.Format("frmRegistration OnShown btnCancel {0}  btnOk {1}", btnCancel.Left, btnOk.Left))
    ' Moves OK right of Cancel when they overlap; example: Cancel's right edge at 300 and OK at x
    ' 250 puts OK at x 310.
    If btnOk.Location.X < btnCancel.Right Then
      btnOk.Location = New Point(btnCancel.Right + 10, btnOk.Location.Y)
    End If
    ' Runs after the form is shown so the captured layout is the final one.
    CapturingOrRestoringControlCollection()
  End Sub

  Private Sub CapturingOrRestoringControlCollection()
    ' The first instance, with nothing captured yet, records every named control's location and
    ' size and sets the flag; every later call, including after a language change, restores from
    ' the list instead.
    If _GlobalEnvironment.InitialfrmRegistration = False AndAlso _GlobalEnvironment.ListTagsFrmRegistration.Any = False Then
      CreateControlTag(Me)
      _GlobalEnvironment.InitialfrmRegistration = True
    Else
      'Set Tag from xml 
      ReAssignTagContentToControl(Me)
    End If
    _listContrlTagInfo = _listContrlTagInfo
  End Sub

  ''' <summary>
  ''' Check Limit Days Value for Warning 
  ''' </summary>
  ''' <remarks></remarks>
  Private Sub Handle_UserDefinedWarningTreshold()
    ' Only for a form opened from the splash screen on a non-demo version with extended settings
    ' loaded. Example: limit 14 and 10 days left with prompting on asks the user first; with 2
    ' days left the request is started without asking; a No answer ends the method.
    If Me._CalledFromSplash Then
      Dim _result As System.Windows.Forms.DialogResult
      If Not Me._SoftReg Is Nothing Then
        If Me._SoftReg.IsDemoVersion = False Then
          If Not _UserDataEx Is Nothing Then

            If Me._SoftReg.RemainingTerm <= _UserDataEx.LimitDaysUserDefined Then
              If _UserDataEx.PromtUserBeforeCheck = True Then
                'Testwert:
                Select Case Me._SoftReg.RemainingTerm > 3 'Live: >30
                  ' Above three days the user is asked; at three or fewer days the request goes
                  ' out without a prompt.
                  Case True
                    _result = MessageBox.Show(String.Format(My.Resources.Msg_QuestionRenewTimeLimit, Environment.NewLine, Me._SoftReg.RemainingTerm), My.Resources.Msg_Title_CeckRemaingDays,
                                            MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1)
                    Select Case _result
                      Case Windows.Forms.DialogResult.Yes
                        RequestWebservice_Handle_UserDefinedWarningTreshold()
                      Case Windows.Forms.DialogResult.No
                        Exit Sub
                      Case Else
                        If Debugger.IsAttached Then
                          Debugger.Break()
                        End If
                    End Select
                  Case Else
                    RequestWebservice_Handle_UserDefinedWarningTreshold()
                End Select
                RequestWebservice_Handle_UserDefinedWarningTreshold()
              Else
                RequestWebservice_Handle_UserDefinedWarningTreshold()
              End If
            Else
              If Me._SoftReg.RemainingTerm <= _UserDataEx.LimitDaysUserDefined Then
                RequestWebservice_Handle_UserDefinedWarningTreshold()

              End If
            End If

          End If

        End If
      End If
    End If
  End Sub

  ''' <summary>
  ''' enables an automatic reistration, if a plus key is available 
  ''' </summary>
  ''' <remarks></remarks>
  Private Sub Handle_AdminDalnonoRegInfo_ForAutoRegistration()
    ' If the admin file exists the program is marked +key-activated whether or not it holds a key
    ' for this program ID. A key found there is activated only when the user has an email, and its
    ' entry is then deleted so it is used once.
    Me._RegInfoFileAdmin = String.Format("{0}DalnonoRegInfo.xml", AccessFileSystem.PathProgramDataDalnono)
    If Not String.IsNullOrEmpty(Me._RegInfoFileAdmin) AndAlso My.Computer.FileSystem.GetFileInfo(Me._RegInfoFileAdmin).Exists Then
      ActivatedWithPluskey = True
      Dim programid As String = _SoftReg.ProgramID
      Dim dalnonoReginfo As DalnonoRegInfo = New DalnonoRegInfo(_RegInfoFileAdmin)
      Dim provSerial As String = dalnonoReginfo.GetPlusKeyFromFile(programid)
      If Not String.IsNullOrEmpty(provSerial) Then
        If Not _UserData Is Nothing AndAlso Not String.IsNullOrEmpty(_UserData.Email.ToString) Then
          txtAuthoristaionCode.Text = provSerial.ToString.Trim
          ' Passing True keeps ProcessActivation from showing the "enter a code" message if the
          ' box ends up empty.
          ProcessActivation(True)
          dalnonoReginfo.DeleteEntry(programid)
          txtAuthoristaionCode.Text = String.Empty
        End If
      End If
    End If

  End Sub


  ''' <summary>
  ''' Run webservice if Countdown lower 30 days 
  ''' </summary>
  ''' <remarks></remarks>
  Private Sub RequestWebservice_Handle_UserDefinedWarningTreshold()
    ' Raises GlobalEnvironment's trigger event, which this form handles in Execute_ManuellRequest,
    ' then redraws the remaining-term colours and tooltips.
    If Not Me.BackgroundWorker_Request.IsBusy = True Then
      _GlobalEnvironment.OnTriggerOnlineRequest_()
      Me.DrawRegistrationInfo_RemainingTerm()
    End If
  End Sub

  ''' <summary>
  ''' Inform user about changed data policy to agree in regenerartion of UserReg.dat 
  ''' </summary>
  ''' <remarks></remarks>
  Private Shared Sub CheckForChangedDataPolicyAndInformTheUser()
  End Sub

  Protected Overrides Sub OnActivated(ByVal e As System.EventArgs)
    MyBase.OnActivated(e)
    ' Restores full opacity whenever the form gets focus, undoing the dimming from OnDeactivate.
    Me.Opacity = 1.0R
  End Sub

  Protected Overrides Sub OnDeactivate(ByVal e As System.EventArgs)
    MyBase.OnDeactivate(e)
    Try
      If Me._WindowTransparent = True AndAlso _UseTransparent = True Then
        ' Dims to 80 percent opacity when inactive; any exception from setting Opacity is
        ' swallowed.
        Me.Opacity = 0.8R
      End If
    Catch ex As Exception
      'Illegal operation on nonexistent object.
    End Try
  End Sub

#End Region

#End Region

  Private Sub frmRegistration_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
    _log.StopLogging()
  End Sub

#Region "PlusKeyFunctions"

  ''' <summary>
  ''' Shows the +key icon and hides its text label; the two are swapped by clicking either of them.
  ''' </summary>
  Private Sub ProgramIsRegisteredByPlusKey()
    _PlusKeyFound = True
    Me.ActivatedWithPluskey = True
    picPlusKey.Visible = Me.ActivatedWithPluskey
    lblPlusKey.Visible = Not Me.ActivatedWithPluskey

  End Sub

  ''' <summary>
  ''' Removes the {0} and {1} placeholders so the resource text fits the label;
  ''' Execute_ManuellRequest formats the same resource with a line break and a question instead.
  ''' </summary>
  Private Sub frmRegistration_HintTextPlusKey()
    Dim msgTemp As String
    msgTemp = My.Resources.Msg_Info_ProgramWasActivatedWithPlusKey '"The program is initially registered with a PlusKey"
    msgTemp = msgTemp.Replace("{0}", "")
    lblPlusKey.Text = msgTemp.Replace("{1}", "")
  End Sub

#End Region

  Private Sub Initiate_AutoSoftReg()
    If Me._AutoReg Is Nothing Then
      ' The last argument is always False here; _UseTestServer is passed as the test-server flag.
      Me._AutoReg = New InitAutoSoftReg(Me._SoftReg, _GlobalEnvironment.ProgramName, Me._ListOfSatelliteAssemlies, Me._UseTestServer, False)
    End If
  End Sub

  ''' <summary>
  ''' Runs on a thread-pool thread; RequestWebservice only builds and sends the request, and the
  ''' answer is read in the completion handler on the UI thread.
  ''' </summary>
  Private Sub BackgroundWorker_Request_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorker_Request.DoWork
    _log.WriteLogEntry(String.Format("BackgroundWorker_Request.IsBusy = {0}", BackgroundWorker_Request.IsBusy), Logging.LogEntryType.Info_, "")
    _log.WriteLogEntry(String.Format("Start web request"), Logging.LogEntryType.Info_, "")
    Me.RequestWebservice()
  End Sub

#Region "RequestWebservice"

  ''' <summary>
  ''' Three outcomes when a request object exists: an empty answer gives a message that depends on
  ''' network availability, an accepted answer is activated and UnLock is raised, and any other
  ''' answer only re-enables the button.
  ''' </summary>
  Private Sub BackgroundWorker_Request_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BackgroundWorker_Request.RunWorkerCompleted

    Timer1.Enabled = False
    ProgressBar.Visible = False


    _log.WriteLogEntry(String.Format("Web request backgoundworker completed"), Logging.LogEntryType.Info_, "")
    If Not _req Is Nothing Then
      Dim YesIAmReadyWithNothing As Boolean
      If String.IsNullOrEmpty(_req.WebServiceAnswer) Then
        _log.WriteLogEntry(String.Format("Web service does not respond"), Logging.LogEntryType.Error_, "")
        If My.Computer.Network.IsAvailable Then
          MessageBox.Show(Webrequest.MessageText_WebExeption, String.Format("{0} - {1}", Application.ProductName, CommonData.MessageBoxCaption),
                          MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
          ' Nothing assigned to a Boolean is False, so UnLock is not raised on this path.
          YesIAmReadyWithNothing = Nothing
          _log.WriteLogEntry(String.Format("The Web service does not respond."), Logging.LogEntryType.Error_, "")
          btnRequestOnline.Enabled = True
        Else
          MessageBox.Show(String.Format(My.Resources.ApparentlyNoNetworkConnection, Environment.NewLine), String.Format("{0} - {1}", Application.ProductName, CommonData.MessageBoxCaption),
                          MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
          YesIAmReadyWithNothing = Nothing
          _log.WriteLogEntry(String.Format("Apparently there is no network connection."), Logging.LogEntryType.Error_, "")
          ' Without a network the request button is disabled and Cancel is shown so the user can
          ' leave.
          btnRequestOnline.Enabled = False
          btnCancel.Visible = True
        End If
      ElseIf Me.Evaluate_AnswerFromWebservice(_req.WebServiceAnswer) Then
        ' Evaluate_XML_Serial returns an empty string when the serial fails the answer-key
        ' pattern; ProcessActivation(False) then shows the "enter a code" message.
        Me.txtAuthoristaionCode.Text = Me.Evaluate_XML_Serial(_req.WebServiceAnswer)
        ProcessActivation(False)
        Me.ActivatedWithPluskey = False
        YesIAmReadyWithNothing = True

        ' A successful online activation clears the stored +key, so the next start no longer
        ' counts as +key-registered.
        RemovePlusKeyFromUserData()
      Else
        _log.WriteLogEntry(String.Format("The webservice is not responding. Cause is unknown."), Logging.LogEntryType.Error_, "")
        btnRequestOnline.Enabled = True

      End If
      Me.Update()

      If YesIAmReadyWithNothing Then
        _log.StopLogging()
        RaiseEvent UnLock(Me, System.EventArgs.Empty)
        btnActivate.Enabled = True
      End If

    Else
      _log.WriteLogEntry(String.Format("BackgroundWorker_Request_RunWorkerCompleted but req is nothing"), Logging.LogEntryType.Error_, "")
      btnActivate.Enabled = True
      btnRequestOnline.Enabled = True
    End If


    ' Restores the caption saved in OnLoad and re-enables the button after every completion.
    If Not btnRequestOnline.Tag Is Nothing Then

      btnRequestOnline.Text = CType(btnRequestOnline.Tag, String)

      btnRequestOnline.Enabled = True
    End If

  End Sub

  ''' <summary>
  ''' Requests web service 
  ''' </summary>
  ''' <remarks>
  ''' In case of none responding web service NullReferenceException 
  ''' occurs. Somewhere in BackgroundWorker_Request_RunWorkerCompleted
  ''' </remarks>
  Private Sub RequestWebservice()
    If Me._AutoReg Is Nothing Then
      Initiate_AutoSoftReg()
    End If
    ' The request always carries the current request key, even if user data was reloaded since
    ' _AutoReg was built.
    Me._AutoReg.UserData.RequestCode = Me._SoftReg.Requestkey
    ' Consent is checked on the worker thread; when it is refused, or user data is missing, no
    ' request object is created.
    If Not Me._UserData Is Nothing AndAlso IsRegistrationAllowed() Then

      Dim requestData As String = New BuildWebRequest(Me._AutoReg.UserData).RequestData
      Me._req = New Webrequest(requestData, 6000)
      _log.WriteLogEntry(String.Format("Webrequest executed with Agent = {0}", _GlobalEnvironment.Agent), Logging.LogEntryType.Info_, "")
      ' Stamps the consent data as sent once the request has been issued.
      WriteTimeStampSubmittedToDalnonoDSGVO()

    Else
      If Debugger.IsAttached Then
        Debugger.Break()
      End If
    End If

  End Sub


  Private Sub WriteTimeStampSubmittedToDalnonoDSGVO()
    ' When the cached consent data says no registration consent, the cached object is stamped as
    ' is; otherwise, including when it is Nothing, the data is re-read from the singleton first
    ' and that copy is stamped.
    If _DataDSVGO IsNot Nothing AndAlso _DataDSVGO.IsConsentRegistration = False Then
      SetTimeStampDSGVOSubmittedToDalnono()
      Return
    End If
    With HandleDSGVO.GetInstance()
      .Read_DSGVO_Data()
      _DataDSVGO = .DataDSGVO
      SetTimeStampDSGVOSubmittedToDalnono()
    End With
  End Sub

  Private Sub SetTimeStampDSGVOSubmittedToDalnono()
    With Me._DataDSVGO
      ' The format keeps four fractional-second digits; "z" adds the UTC offset in hours without a
      ' leading zero, such as +2.
      .TimeStampLastSendingToDalnono = String.Format("{0:yyyy/MM/dd HH:mm:ss.ffff z}", DateTime.Now)
      .HasBeenSentToDalnono = True
    End With
    ' Write_DSGVO_Data is called on the singleton; the flag and timestamp set above are on
    ' _DataDSVGO, which comes from that singleton's DataDSGVO.
    HandleDSGVO.GetInstance().Write_DSGVO_Data()
    _log.WriteLogEntry(String.Format("Set DSGVO Timestamp Send to DALNONO {0}", _DataDSVGO.TimeStampLastSendingToDalnono), Logging.LogEntryType.Info_, "")

  End Sub

  Private Function IsRegistrationAllowed() As Boolean
    ' Missing consent data counts as allowed; only an explicit False blocks, after the shared "no
    ' registration without consent" message.
    If _DataDSVGO IsNot Nothing AndAlso _DataDSVGO.IsConsentRegistration = False Then
      HandleDSGVO.Msg_NoRegistrationWithoutConsent()
      Return False
    End If
    Return True
  End Function
#End Region

  ''' <summary>
  ''' Drives the +key icon on paint, the "request a new code anyway?" question before an online
  ''' request, and whether SuccessfullyActivated confirms a normal activation or records a +key.
  ''' </summary>
  Private Property ActivatedWithPluskey() As Boolean
    Get
      Return _ActivatedWithPluskey
    End Get
    Set(ByVal Value As Boolean)
      Me._ActivatedWithPluskey = Value
    End Set
  End Property

#Region "Properties "
  ''' <summary>
  ''' True if CalledfromSplash else False 
  ''' </summary>
  ''' <remarks></remarks>
  Private ReadOnly Property CalledfromSplash() As Boolean
    Get
      Return Me._CalledFromSplash
    End Get
  End Property

  ''' <summary>
  ''' Set _FlagEmailOnlineStatus;
  ''' Flag according user decision: 0 online, 1 (default) offline
  ''' </summary>
  ''' <remarks></remarks>
  Public ReadOnly Property FlagEmailOnlineStatus() As Boolean
    Get
      ' Set by DisplayOnlineStatus_Result: True once the machine was seen online, False when
      ' offline or undecided.
      Return Me._FlagEmailOnlineStatus
    End Get
  End Property

  ''' <summary>
  ''' Get and set _IsWithoutGracePeriod
  ''' </summary>
  ''' <returns>Boolean</returns>
  ''' <remarks></remarks>
  Public Property IsWithoutGracePeriod() As Boolean
    Get
      ' Set from the constructor's NoGracePeriod argument.
      Return Me._IsWithoutGracePeriod
    End Get
    Set(ByVal Value As Boolean)
      Me._IsWithoutGracePeriod = Value
    End Set
  End Property

  ''' <summary>
  ''' Property to save the name of the actual Program
  ''' </summary>
  ''' <value></value>
  ''' <returns>String</returns>
  ''' <remarks></remarks>
  Private ReadOnly Property ProgramRegFileName() As String
    Get
      Return Me._ProgramRegFileName
    End Get
  End Property

#End Region

#Region "Check UserData Files"
  Private Sub CheckUserDataEx()
    ' An existing file is deserialised, and a failure leaves _UserDataEx Nothing; a missing file
    ' is replaced at once by a default instance written to disk.
    Me._FileName_UserRegDataEx = HandleUserData.GetFileName_UserRegDatEx
    If My.Computer.FileSystem.GetFileInfo(Me._FileName_UserRegDataEx.ToString).Exists Then
      Try
        Me._UserDataEx = DirectCast(HandleUserData.XMLDeSerialize(Of UserDataEx)(Me._FileName_UserRegDataEx, False), UserDataEx)
      Catch ex As Exception
        If Debugger.IsAttached Then Debugger.Break()
      End Try
    Else
      Me._UserDataEx = New UserDataEx
      HandleUserData.XMLSerialize(Me._UserDataEx, HandleUserData.GetFileName_UserRegDatEx, Nothing)
    End If
  End Sub

  ''' <summary>
  ''' check the used data policy and saved DSGVO Consent Data (read ru write)
  ''' </summary>
  ''' <remarks></remarks>
  Private Sub CheckDSGVOData()
    ' The consent dialog is shown modally only when the data exists and was not closed with the
    ' accept button; result only records that ShowDialog returned without an exception, not what
    ' the user chose.
    _log.WriteLogEntry(String.Format("frmRegistration.CheckDSGVOData"), Logging.LogEntryType.Info_, "")
    Try
      HandleDSGVO.GetInstance().Read_DSGVO_Data()
      _DataDSVGO = HandleDSGVO.GetInstance().DataDSGVO

    Catch ex As Exception
      _log.WriteLogEntry(String.Format("CheckDSGVOData: GetInstance failed with {0}", ex.Message), Logging.LogEntryType.Exception_, "")
    End Try
    Dim result As Boolean
    If _DataDSVGO IsNot Nothing AndAlso _DataDSVGO.IsDSGVOFormClosedViaAcceptedButton = False Then
      Try
        ' the using block disposes the form
        Using DSGVOform As frmDSGVO = New frmDSGVO(_DataDSVGO)
          DSGVOform.ShowDialog()
        End Using
        result = True
      Catch ex As Exception
        _log.WriteLogEntry(String.Format("CheckDSGVOData: Show dialog frmDSGVO {0}", ex.Message), Logging.LogEntryType.Exception_, "")
      End Try
      _log.WriteLogEntry(String.Format("CheckDSGVOData: Show dialog frmDSGVO finished with Result {0}", result), Logging.LogEntryType.Info_, "")

      If _UserData IsNot Nothing Then
        ' The dialog may have changed the consents, so the Agent from GlobalEnvironment is copied
        ' into the user data afterwards.
        _UserData.Agent = _GlobalEnvironment.Agent
      End If

    Else
      _log.WriteLogEntry(String.Format("CheckDSGVOData: No need to show the frmDSGVO"), Logging.LogEntryType.Info_, "")
    End If

  End Sub

  ''' <summary>
  ''' Reads UserData from  UserReg.dat
  ''' </summary>
  ''' <remarks></remarks>
  Private Sub CheckUserData()
    ' Recursive: an unreadable file is deleted, and a missing file leads to an InitAutoSoftReg
    ' construction, after which the method calls itself. The recursion ends only once a readable
    ' file is found at that path.
    Me._FileName_UserRegData = HandleUserData.GetFileName_UserReg_Dat
    If My.Computer.FileSystem.GetFileInfo(Me._FileName_UserRegData.ToString).Exists Then
      Try
        Me._UserData = DirectCast(HandleUserData.XMLDeSerialize(Of UserData)(Me._FileName_UserRegData, False), UserData)
      Catch ex As Exception
      End Try
      If Me._UserData IsNot Nothing Then
        txtUserID.Text = Me._UserData.GUID
      Else
        _log.WriteLogEntry(String.Format("UserRegData file exists but the object is null"), Logging.LogEntryType.Error_, "")
        MessageBox.Show(String.Format(My.Resources.Msg_UserDataFailedToRead, Environment.NewLine, My.Resources.Email_SoftwareRegistration_DE), String.Format("{0} - CheckUserData", My.Resources.MsgBox_Caption), MessageBoxButtons.OK, MessageBoxIcon.Error)
        My.Computer.FileSystem.GetFileInfo(Me._FileName_UserRegData.ToString).Delete()
        Dim InitUserReg As New InitAutoSoftReg(Me._SoftReg, _GlobalEnvironment.ProgramName, Me._ListOfSatelliteAssemlies, False, False)
        CheckUserData()
      End If


      ' IsEmailOk may show a message and open the user-data dialog; its result also decides which
      ' tooltip the online group box gets.
      btnRequestOnline.Enabled = IsEmailOk()
      Select Case btnRequestOnline.Enabled
        Case False
          ToolTip.SetToolTip(GroupBoxOnlineActivation, String.Format(My.Resources.ToolTip_OnlineActivationNotPossible, Environment.NewLine))
        Case True
          ToolTip.SetToolTip(GroupBoxOnlineActivation, String.Format(My.Resources.ToolTip_AdviceImmediateActivation, Environment.NewLine))
      End Select

    Else
      ' Captures the layout here because a missing file means this is a first run with an
      ' unmodified form.
      Me.CapturingOrRestoringControlCollection()
      Dim InitUserReg As New InitAutoSoftReg(Me._SoftReg, _GlobalEnvironment.ProgramName, Me._ListOfSatelliteAssemlies, False, False)
      CheckUserData()
    End If

  End Sub
#End Region

#Region " Button Functions"
  ''' <summary>
  ''' Renames file to the next available new name
  ''' </summary>
  ''' <param name="path">Specifies the path and name of the file to be renamed.</param>
  ''' <param name="newName">Specifies the new path and name for <paramref name="path" />.</param>
  Private Shared Sub RenameFile(ByVal path As String, ByVal newName As String)
    ' newName is appended to the parent folder of path with no separator added. Example: path
    ' "C:\A\B" and newName "\X.dat" move C:\A\B\UserReg.dat to C:\A\X.dat.
    System.IO.File.Move(String.Format("{0}\UserReg.dat", path), Convert.ToString(New System.IO.FileInfo(path).Directory) & newName)
  End Sub

  ''' <summary>
  ''' Activates via keycode, which was manually entered. The "lock" opens, if the key is correct. 
  ''' </summary>
  ''' <param name="sender"></param>
  ''' <param name="e"></param>
  Private Sub btnActivate_click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnActivate.Click

    ' Manual activation also needs registration consent and an email address; without an email the
    ' user is told so and the user-data dialog opens.
    If IsRegistrationAllowed() Then
      If Not _UserData Is Nothing AndAlso Not String.IsNullOrEmpty(_UserData.Email) Then
        ProcessActivation()
      Else
        Msg_ValidEmailIsRequired()

        Show_Edit_UserData()
      End If
    End If

  End Sub

  Private Shared Sub Msg_ValidEmailIsRequired()
    MessageBox.Show(String.Format(My.Resources.Msg_vaildEmailIsRequired, Environment.NewLine), My.Resources.MsgBox_Caption,
                           MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
  End Sub

#Region "Execute Activation"

  Private Sub WindowsXpNeedsElevatedPrivileges()
    _log.WriteLogEntry(String.Format("NT 5.1 The file owner is in a group of the administrators but not the current user"), Logging.LogEntryType.Error_, "")
    MessageBox.Show(String.Format(My.Resources.Msg_RequiresElevatedPrivileges, Environment.NewLine), "Dalnono Software Registration",
                    MessageBoxButtons.OK, MessageBoxIcon.Error)
  End Sub

  Private Sub NoActivationKeyEntered()

    _log.WriteLogEntry(String.Format("No activation {0} entered. Inform user by msg.", AuthorisationCode), Logging.LogEntryType.Info_, "")
    MessageBox.Show(My.Resources.Msg_EnterAuthorisationCode, My.Resources.MsgBox_Caption, MessageBoxButtons.OK, MessageBoxIcon.Asterisk)

  End Sub

  ''' <summary>
  ''' The trimmed text in the code box is what is activated. An empty box shows a message unless
  ''' HasPlusKey is True, which the automatic paths pass to stay silent.
  ''' </summary>
  Private Sub ProcessActivation(Optional HasPlusKey As Boolean = False)
    Me.ProgressBar.Visible = False
    Me.AuthorisationCode = Me.txtAuthoristaionCode.Text.Trim()
    If Not String.IsNullOrEmpty(Me.AuthorisationCode) Then
      Try
        ' For a +key this nests a second ProcessActivation with the derived key, so verification
        ' runs in that nested call and again here with whatever AuthorisationCode the nested call
        ' left.
        DetermineTypeOfKey()
        If Me.VerifyActivationEntry Then
          Me.picActivationResult.Visible = True
          btnActivate.Enabled = True
          ' Windows XP reports "NT 5.1" in OSVersion; there, a registration file owned by an
          ' administrator account can be finalised only by an administrator.
          If System.Environment.OSVersion.ToString().Contains("NT 5.1") Then
            If AccessFileSystem.FileOwner(ProgramRegFileName, _log).Contains("Administrator") Then
              Select Case AccessFileSystem.IsAdministrator()

                Case False
                  WindowsXpNeedsElevatedPrivileges()
                Case True
                  SuccessfullyActivated()
                Case Else
              End Select
            Else
              SuccessfullyActivated()
            End If
          Else
            Try
              ' On later systems a non-administrator facing an admin-owned file gets the file
              ' deleted and saved again under the current user; SuccessfullyActivated is not
              ' called on that path.
              If AccessFileSystem.FileOwner(ProgramRegFileName, _log).Contains("Admin") Then
                Select Case AccessFileSystem.IsAdministrator()
                  Case False
                    Try
                      My.Computer.FileSystem.GetFileInfo(ProgramRegFileName.ToString).Delete()
                      _SoftReg.Save(_ProgramRegFileName)
                    Catch ex As Exception
                      _log.WriteLogEntry(String.Format("NT 6.x The file owner is in a group of the administrators but not the current user"), Logging.LogEntryType.Exception_, "")
                      _log.WriteLogEntry(String.Format("ProcessActivation failed #1289 with {0}.", ex.Message), Logging.LogEntryType.Exception_, "")
                      MessageBox.Show(ex.Message, "ProcessActivation - Try to DeleteRegFile", MessageBoxButtons.OK, MessageBoxIcon.Error)

                    End Try
                  Case True
                    SuccessfullyActivated()
                  Case Else
                End Select
              Else
                SuccessfullyActivated()
              End If
            Catch ex As Exception
              _log.WriteLogEntry(String.Format("ProcessActivation failed #1299 with {0}.", ex.Message), Logging.LogEntryType.Exception_, "")
              Dim msgEx = ex?.InnerException?.ToString
              If String.IsNullOrEmpty(msgEx) Then
                msgEx = ""
              End If
              MessageBox.Show(String.Format("{0}{1}{2}{3}", ex.Message.ToString, Environment.NewLine, Environment.NewLine, msgEx), "SoftRegAuto - ProcessActivation", MessageBoxButtons.OK, MessageBoxIcon.Error)

            End Try
          End If
        Else
          ' A rejected code refreshes the display from the stored registration; when started from
          ' the splash screen, OK is disabled so the program cannot be started.
          _log.WriteLogEntry(String.Format("Activation #1309 with {0} code failed.", AuthorisationCode), Logging.LogEntryType.Info_, "")
          DisplayCurrentRegInfo()

          If CalledfromSplash Then
            btnOk.Enabled = False
          End If
        End If

      Catch ex As Exception
        Dim msgEx = ex?.InnerException?.ToString
        If String.IsNullOrEmpty(msgEx) Then
          msgEx = ""
        End If

        _log.WriteLogEntry(String.Format("ProcessActivation failed #1316 with {0}{1}{2} ", ex.Message, Environment.NewLine, msgEx), Logging.LogEntryType.Exception_, "")

      End Try
    Else
      If Not HasPlusKey Then
        NoActivationKeyEntered()
      End If
    End If

    ' Logged whatever the outcome, with the same one-day-earlier date as the constructor's log
    ' entry.
    _log.WriteLogEntry(String.Format("Set to expiration date {0}", (Me._SoftReg.ExpirationDate - New TimeSpan(1, 0, 0, 0)).ToShortDateString), Logging.LogEntryType.Info_, "")
    _log.WriteLogEntry(String.Format("ProcessActivation finished with  _SoftReg.Save({0})", _ProgramRegFileName), Logging.LogEntryType.Info_, "")
    Me.Update()
  End Sub

  Private Sub DetermineTypeOfKey()
    'Je nach Key Typ kann man die Länge vom den kaufmännischen invertieren und wissenschaftlichen KEys unterscheiden
    Dim inputText As String = AuthorisationCode
    ' Nine characters with a dash is a standard code and is upper-cased, for example "ab12-cd34"
    ' becomes "AB12-CD34".
    If inputText.Contains("-") AndAlso inputText.Length = 9 Then
      _log.WriteLogEntry(String.Format("Checking standard activation code {0}", AuthorisationCode), Logging.LogEntryType.Info_, "")
      txtAuthoristaionCode.Text = inputText.ToUpper.ToString
      AuthorisationCode = txtAuthoristaionCode.Text.ToString
    ElseIf inputText.Contains("+") AndAlso inputText.Length = 9 Then  '+time Key
      _log.WriteLogEntry(String.Format("Checking +time key {0}", AuthorisationCode), Logging.LogEntryType.Info_, "")
      txtAuthoristaionCode.Text = inputText.ToUpper.ToString
      AuthorisationCode = txtAuthoristaionCode.Text.ToString
      _PlusKey_Portable = AuthorisationCode
      ' A +key is checked against the request key; only when its check digit and program ID both
      ' pass is the derived authorisation key put into the box and activated.
      Dim _pluskey As IPlusKeyPortable = New PlusKey(_SoftReg.Requestkey, AuthorisationCode)
      If _pluskey.CheckDigitOk = True AndAlso _pluskey.ProgramIdCheckOk = True Then
        txtAuthoristaionCode.Text = _pluskey.Get_AuthorisationKeyFromPlusKey.ToString.ToUpper
        ProcessActivation(True)
        _log.WriteLogEntry(String.Format("Activation with pluskey {0} code successfully activated.", AuthorisationCode), Logging.LogEntryType.Info_, "")
        Me.ActivatedWithPluskey = True
      Else
        If _pluskey.ProgramIdCheckOk = False Then
          _log.WriteLogEntry(String.Format("Activation with {0} code failed. Wrong programID.", AuthorisationCode), Logging.LogEntryType.Info_, "")
          System.Windows.Forms.MessageBox.Show(String.Format("The authorisation code {0} entered is not matching for this program.", AuthorisationCode), My.Resources.MsgBox_Caption, MessageBoxButtons.OK, MessageBoxIcon.Error)
        ElseIf _pluskey.CheckDigitOk = False Then
          _log.WriteLogEntry(String.Format("Activation with {0} code failed. CheckDigit failed.", AuthorisationCode), Logging.LogEntryType.Info_, "")
          MessageBox.Show(My.Resources.Msg_SoftReg_Check_Expired_0, My.Resources.MsgBox_Caption, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
        ' A rejected +key leaves without the closing log entry, and AuthorisationCode still holds
        ' the upper-cased +key.
        Exit Sub
      End If
    Else
      _log.WriteLogEntry(String.Format("Checking given passkey '{0}'", AuthorisationCode), Logging.LogEntryType.Info_, "")
      ' Any other input keeps its case except the first character, for example "xyz123" becomes
      ' "Xyz123"; the box keeps the text exactly as typed.
      AuthorisationCode = String.Format("{0}{1}", inputText.Substring(0, 1).ToUpper, inputText.Substring(1, inputText.Length - 1))
      txtAuthoristaionCode.Text = inputText.ToString
    End If
    inputText = Nothing
    _log.WriteLogEntry(String.Format("Determine TypeOfKey finished with {0}", AuthorisationCode), Logging.LogEntryType.Info_, "")

  End Sub

  Private Sub RemovePlusKeyFromUserData()

    Me.ActivatedWithPluskey = False

    ' Requires user data and a request key; the key is removed only if one is stored.
    If Not _UserData Is Nothing AndAlso Not String.IsNullOrEmpty(_SoftReg.Requestkey) Then
      Dim HandlePlusKey As IHandlePlusKey = New HandlePlusKey(_UserData, _SoftReg.Requestkey, _FileName_UserRegData)
      If HandlePlusKey.HasKey = True Then
        HandlePlusKey.RemoveKey()
      End If
    End If

  End Sub

  Private Sub AddPlusKeyToUserData()

    ' Adds the +key only if none is stored yet, so repeated activations do not duplicate it.
    If Not _UserData Is Nothing AndAlso Not String.IsNullOrEmpty(_SoftReg.Requestkey) Then
      Dim HandlePlusKey As IHandlePlusKey = New HandlePlusKey(_UserData, _SoftReg.Requestkey, _FileName_UserRegData)
      If Not HandlePlusKey.HasKey Then
        HandlePlusKey.AddKey()
      End If
    End If
  End Sub

  Private Sub SuccessfullyActivated()

    If Not btnRequestOnline.Tag Is Nothing Then
      btnRequestOnline.Text = CType(btnRequestOnline.Tag, String)
    End If
    Me.ProgressBar.Visible = False
    DisplayCurrentRegInfo()
    Me.Set_HeaderText()
    DrawRegistrationInfo_RemainingTerm()
    ' Shows the code that was activated; on the +key path it is replaced below by the +key as
    ' typed.
    Me.txtAuthoristaionCode.Text = Me.AuthorisationCode.ToString
    _log.WriteLogEntry(String.Format("Successfully activated. Write code into the data file"), Logging.LogEntryType.Info_, "")

    Try
      _log.WriteLogEntry(String.Format("file owner is {0}", AccessFileSystem.FileOwner(_ProgramRegFileName, Nothing)), Logging.LogEntryType.Info_, "")
    Catch ex As Exception
      _log.WriteLogEntry(String.Format("{0} by AccessFileSystem.FileOwner of {1}", ex.Message, _ProgramRegFileName), Logging.LogEntryType.Exception_, "")
    End Try
    Try
      ' A third-party program is saved to a fixed ProgramData path named after it instead of the
      ' regular registration file; a failed save is only logged.
      If Not String.IsNullOrEmpty(_3rdPartySoftwareName) Then
        _SoftReg.Save(String.Format("c:\ProgramData\Dalnono\{0}.dat", _3rdPartySoftwareName))
        _log.WriteLogEntry(String.Format(" SuccessfullyActivated _SoftReg.Save {0}", String.Format("c:\ProgramData\Dalnono\{0}.dat", _3rdPartySoftwareName)), Logging.LogEntryType.Info_, "")
      Else
        _SoftReg.Save(_ProgramRegFileName)
        _log.WriteLogEntry(String.Format(" SuccessfullyActivated _SoftReg.Save {0}", _ProgramRegFileName), Logging.LogEntryType.Info_, "")
      End If

    Catch ex As Exception
      _log.WriteLogEntry(String.Format("{0} by SuccessfullyActivated _SoftReg.Save(_ProgramRegFileName)", ex.Message), Logging.LogEntryType.Exception_, "")
    End Try


    btnOk.Enabled = True
    btnRequestOnline.Enabled = True
    ' A pending marketing change counts as submitted once activation succeeds.
    If _UserDataEx.UserHasChangedMarketingFlag = True AndAlso _UserDataEx.ChangedMarketingInfoWasSubmittedToDalnono = False Then
      ResetUserDataSubmitted()
    End If


    ' A normal activation gets a confirmation: "modified data transmitted" when the request came
    ' from edited user data, otherwise a thank-you. A +key activation gets no message; instead the
    ' icon is shown and the +key is stored in the user data.
    If Not Me.ActivatedWithPluskey Then
      Select Case _RequestInitiatedByChangedUserData
        Case True
          Select Case String.IsNullOrEmpty(_3rdPartySoftwareName)
            Case False
              MessageBox.Show(String.Format(My.Resources.YourModifiedDataWereTransmitted, Environment.NewLine, _3rdPartySoftwareName),
                          My.Resources.MsgBox_Caption,
                          MessageBoxButtons.OK, MessageBoxIcon.Asterisk)

            Case True
              MessageBox.Show(String.Format(My.Resources.YourModifiedDataWereTransmitted, Environment.NewLine, _GlobalEnvironment.ProgramName),
                         My.Resources.MsgBox_Caption,
                         MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
          End Select
        Case False
          Select Case Me.ActivatedWithPluskey
            Case False
              ConfirmationMessage_OnlineRegistration()
            Case True
              ConfirmationMessage_PlusKey()
          End Select

      End Select
    Else
      Me.picPlusKey.Visible = True
      lblPlusKey.Visible = False
      txtAuthoristaionCode.Text = _PlusKey_Portable

      AddPlusKeyToUserData()
    End If

    ' Reset here, after SuccessfullyActivated has used it to choose the confirmation message.
    _RequestInitiatedByChangedUserData = False    ' Reset property, after evaluating

    Me.Update()
  End Sub

  Private Sub ConfirmationMessage_PlusKey()
    ' The product named in the message is the third-party name when one is set, otherwise
    ' GlobalEnvironment.ProgramName.
    Select Case String.IsNullOrEmpty(_3rdPartySoftwareName)
      Case False
        MessageBox.Show(String.Format(My.Resources.ThankYourForRegistrationPlusKey, Environment.NewLine, _3rdPartySoftwareName),
                          My.Resources.MsgBox_Caption,
                          MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
      Case True
        MessageBox.Show(String.Format(My.Resources.ThankYourForRegistrationPlusKey, Environment.NewLine, _GlobalEnvironment.ProgramName),
                        My.Resources.MsgBox_Caption,
                        MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
    End Select
  End Sub

  Private Sub ConfirmationMessage_OnlineRegistration()
    Select Case String.IsNullOrEmpty(_3rdPartySoftwareName)
      Case False
        MessageBox.Show(String.Format(My.Resources.ThankYouForRegistering, Environment.NewLine, _3rdPartySoftwareName),
                        My.Resources.MsgBox_Caption,
                        MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
      Case True
        MessageBox.Show(String.Format(My.Resources.ThankYouForRegistering, Environment.NewLine, _GlobalEnvironment.ProgramName),
                        My.Resources.MsgBox_Caption,
                        MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
    End Select

  End Sub

  ''' <summary>
  ''' Also handles GlobalEnvironment's email-submitted event: marks the marketing change as sent,
  ''' writes the extended-settings file and announces the change through GlobalEnvironment.
  ''' </summary>
  Private Sub ResetUserDataSubmitted() Handles _GlobalEnvironment.OnUserInfoSubmittedViaEmail
    _UserDataEx.UserHasChangedMarketingFlag = False
    _UserDataEx.ChangedMarketingInfoWasSubmittedToDalnono = True
    HandleUserData.XMLSerialize(_UserDataEx, HandleUserData.GetFileName_UserRegDatEx, Nothing)
    _GlobalEnvironment.OnUserDataChanged_()
  End Sub

  ''' <summary>
  ''' Checks if AutorisationCode is in fact a proper activation - code and writes it, if yes, into the datafile usually UserReg.dat.
  ''' </summary>
  ''' <remarks></remarks>
  Private Function VerifyActivationEntry() As Boolean
    ' Returns True only for a code accepted by CheckAnswerKey; a classic general key is also
    ' stored as a +key, and the result picture shows a check or an error image.
    Dim verify As New Verify(Me._SoftReg)
    'Call form to verify if AuthoristationCode ist correct.
    'If correct _SoftReg.Answerkey is set and _SoftReg.check = true - > then data will stored in ...dat file
    If verify.CheckAnswerKey(Me.AuthorisationCode) Then
      ' Answerkey is set and saved only after CheckAnswerKey accepts the code. A failed save is only
      ' logged, and the method still returns True.
      Me._SoftReg.Answerkey = Me.AuthorisationCode
      Try
        _log.WriteLogEntry(String.Format(" VerifyActivationEntry _SoftReg.Save() {0}", _ProgramRegFileName), Logging.LogEntryType.Info_, "")
        If String.IsNullOrEmpty(_3rdPartySoftwareName) Then
          _SoftReg.Save()
        Else
          _SoftReg.Save(String.Format("c:\ProgramData\Dalnono\{0}.dat", _3rdPartySoftwareName))
        End If
      Catch ex As Exception
        _log.WriteLogEntry(String.Format("{0} by VerifyActivationEntry on _SoftReg.Save of {1}", ex.Message, AuthorisationCode), Logging.LogEntryType.Exception_, "")
      End Try

      If verify.IsClassicGeneralKey Then
        AddPlusKeyToUserData()
        Me.ActivatedWithPluskey = True
      End If
      Me.picActivationResult.BackgroundImage = My.Resources.Check
      Return True
    Else
      Me.picActivationResult.BackgroundImage = My.Resources.Error_img
      Return False
    End If
  End Function

#End Region

#Region " Regfile Display"
  ''' <summary>
  ''' Reads the current reg info from _SoftReg object and displays it in the controls
  ''' </summary>
  ''' <remarks></remarks>
  Private Sub DisplayCurrentRegInfo()
    ' Re-evaluates the registration before reading it, with 0 passed when there is no grace
    ' period, then fills the request-key boxes, answer key, expiry, email and remaining days.
    Select Case Me.IsWithoutGracePeriod()
      Case False
        Me._SoftReg.CheckFromSettings()
      Case True
        Me._SoftReg.CheckFromSettings(0)
    End Select
    txtRequestKey.Text = Me._SoftReg.Requestkey
    txtRequestKey_.Text = txtRequestKey.Text.ToString
    Me.LabelAnswerCodeValue.Text = String.Format("{0} | Expires Date: {1}", Me._SoftReg.Answerkey, Me._SoftReg.ExpirationDate.ToShortDateString)

    If Not _UserData Is Nothing AndAlso Not String.IsNullOrEmpty(_UserData.Email) Then
      Me.txtEmailAdress.Text = _UserData.Email.ToString
    End If
    If Me._SoftReg.RemainingTerm > _WarningLimitRemainingPeriod Then
      ExpirationDateValue.Text = Me._SoftReg.ExpirationDate.ToShortDateString
    Else
      ExpirationDateValue.Text = Me._SoftReg.ExpirationDate.ToShortDateString
    End If
    RemainingDaysValue.Text = String.Format(My.Resources.Term_RemainingDays, Me._SoftReg.RemainingTerm)
    Me.Update()


  End Sub
#End Region

#End Region

#Region "Background Worker"

#Region "BW 1 request "

  Private Sub frmRegistration_Closing(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
    ' When the form closes without DialogResult OK and the stored answer key no longer matches
    ' AuthorisationCode, the stored key is set back to it and Check is run again.
    If Not Me.DialogResult = DialogResult.OK Then
      If _SoftReg.Answerkey <> AuthorisationCode Then
        _SoftReg.Answerkey = AuthorisationCode
        _SoftReg.Check()
      End If
    End If
  End Sub

#End Region

#Region "Control Buttons"
  Private Sub btnEmail_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEmail.Click
    Try
      With _GlobalEnvironment
        ' An online-mode email asks for confirmation first, and Cancel aborts; offline mode sends
        ' without asking.
        Select Case .UserWantOfflineRequest
          Case False
            _log.WriteLogEntry(String.Format("Requesting via email"), Logging.LogEntryType.Info_, "")
            If Windows.Forms.MessageBox.Show(My.Resources.Msg_EmailNotProcessedByAutomatedSystem, String.Format("{0}  {1}", .ProgramName, My.Resources.MsgBox_Caption),
                                             MessageBoxButtons.OKCancel, MessageBoxIcon.Information) = Windows.Forms.DialogResult.Cancel Then
              Exit Sub
            End If
          Case True
            _log.WriteLogEntry(String.Format("Offline - Request"), Logging.LogEntryType.Info_, "")
        End Select

        Dim myproductName = .ProgramName
        If Not String.IsNullOrEmpty(_3rdPartySoftwareName) Then
          myproductName = _3rdPartySoftwareName
        End If

        EmailHandling.SendEmailWithRequestForRegistration(_UserData, _UserDataEx, myproductName, Me._SoftReg, Me.FlagEmailOnlineStatus, Me._SystemHasEmailClient, _GlobalEnvironment.UserWantOfflineRequest)
        DisplayCurrentRegInfo()
        ' Sending by email also stamps the consent data as sent.
        WriteTimeStampSubmittedToDalnonoDSGVO()

      End With
    Catch ex As Exception
      _log.WriteLogEntry(String.Format("Requesting via email failed() {0}", ex.GetType), Logging.LogEntryType.Exception_, "")
      MessageBox.Show(ex.Message.ToString, My.Resources.MsgBox_Caption, MessageBoxButtons.OK, MessageBoxIcon.Error)
    End Try
  End Sub

  Private Sub btnInternet_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnInternet.Click
    _log.WriteLogEntry(String.Format("Requesting via webbrowser to {0}", CommonData.WebserviceUrl), Logging.LogEntryType.Info_, "")

    Try
      ' Every "/register" is removed from the service URL, then request key and GUID are added as
      ' path segments: "<base>/register" becomes "<base>/request/<key>/guid/<guid>".
      Dim _mainUrl = Replace(CommonData.WebserviceUrl, "/register", String.Empty)
      Process.Start(String.Format("{0}/request/{1}/guid/{2}", _mainUrl, _SoftReg.Requestkey, _UserData.GUID))
    Catch ex As Exception
      _log.WriteLogEntry(String.Format("Requesting via webbrowser failed {0}", ex.Message), Logging.LogEntryType.Exception_, "")
      MessageBox.Show(ex.Message, String.Format("{0} - Requesting webservice via browser", _GlobalEnvironment.ProgramName),
                      MessageBoxButtons.OK, MessageBoxIcon.Error)
    End Try

  End Sub

  Private Sub btnCopy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
    Dim clipboardThread As New Thread(New ParameterizedThreadStart(AddressOf CopyTextToClipboard))
    clipboardThread.TrySetApartmentState(ApartmentState.STA)
    ' The copy runs on the calling thread.
    CopyTextToClipboard(txtUserID)
  End Sub

  Private Shared Sub CopyTextToClipboard(ByVal ctrl As Control)
    Try
      Clipboard.SetText(ctrl.Text.ToString())

    Catch ex As Exception
      MessageBox.Show(ex.Message.ToString, My.Resources.MsgBox_Caption, MessageBoxButtons.OK, MessageBoxIcon.Error)
    End Try
  End Sub

  ''' <summary>
  ''' Answer from webservice or email is evaluated
  ''' </summary>
  ''' <param name="Result"></param>
  ''' <returns>Type boolean</returns>
  ''' <remarks>Returns True if an activationkey was returned, else it returns False</remarks>
  Private Function Evaluate_AnswerFromWebservice(ByVal Result As String) As Boolean
    '#1348
    Dim productName As String = Application.ProductName
    If Not String.IsNullOrEmpty(_3rdPartySoftwareName) Then
      productName = _3rdPartySoftwareName
    End If
    ' ErrorHandling parses the raw answer for the product name (the third-party name when set) and
    ' version; its Success and Result decide everything below.
    Dim _ErrHandling As ErrorHandling = New ErrorHandling(Result, productName, Application.ProductVersion)

    If _ErrHandling.Success Then
      Me.txtAuthoristaionCode.Text = _ErrHandling.Result
      Me.picActivationResult.BackgroundImage = My.Resources.Check
      _log.WriteLogEntry(String.Format("Webrequest successed"), Logging.LogEntryType.Info_, "")

    Else
      ProgressBar.Visible = False
      Timer1.Enabled = False
      _log.WriteLogEntry(String.Format("Webrequest failed {0}", _ErrHandling.Result), Logging.LogEntryType.Error_, "")
      ' An empty Result shows a generic message followed by the raw answer; otherwise Result is
      ' shown, with a warning icon when the version is reported as not active.
      If String.IsNullOrEmpty(_ErrHandling.Result) Then
        MessageBox.Show(String.Format("{0}{1}{2}{3}", My.Resources.Msg_Error_WebSeviceRespondNull, Environment.NewLine, Environment.NewLine, Result), My.Resources.MsgBox_Caption, MessageBoxButtons.OK, MessageBoxIcon.Error)
      Else
        Select Case _ErrHandling.VersionIsNotActiv
          Case False
            MessageBox.Show(_ErrHandling.Result.ToString, My.Resources.MsgBox_Caption, MessageBoxButtons.OK, MessageBoxIcon.Error)
          Case True
            MessageBox.Show(_ErrHandling.Result.ToString, My.Resources.MsgBox_Caption, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Select
      End If
    End If
    Return _ErrHandling.Success

  End Function

#Region "Edit"

  Private Sub btnEditUserData_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnEditUserData.Click
    Me.Show_Edit_UserData()
  End Sub

  Private Sub Show_Edit_UserData()
    ' The fields are replaced by the dialog's objects before ShowDialog, so after Cancel they
    ' still refer to whatever the dialog holds.
    Using _frmUserData As frmUserData = New frmUserData(Me._UserData, Me._UserDataEx, Me._ListOfSatelliteAssemlies)
      Me._UserData = _frmUserData.UserData
      Me._UserDataEx = _frmUserData.UserDataEx
      _frmUserData.ShowDialog()
      Select Case _frmUserData.DialogResult
        Case Windows.Forms.DialogResult.OK
          btnRequestOnline.Enabled = IsEmailOk()
          Try
            ' On OK the saved file is read back, so the form uses what was written to disk, and
            ' _AutoReg receives the new data.
            Me._UserData = DirectCast(HandleUserData.XMLDeSerialize(Of UserData)(Me._FileName_UserRegData, False), UserData)
            If Me._AutoReg Is Nothing Then
              Initiate_AutoSoftReg()
            Else
              Me._AutoReg.UserData = Me._UserData
            End If
          Catch ex As Exception
            If Debugger.IsAttached Then Debugger.Break()
          End Try
          Try
            ' A changed and not yet submitted marketing flag sends a request at once; the flag
            ' makes SuccessfullyActivated report transmitted data instead of thanking for
            ' registration.
            If _UserDataEx.UserHasChangedMarketingFlag = True AndAlso _UserDataEx.ChangedMarketingInfoWasSubmittedToDalnono = False Then
              btnRequestOnline.Enabled = False
              _RequestInitiatedByChangedUserData = True   'Avoids calling to action in ProcessActivation(..) 
              Execute_ManuellRequest()
            End If
          Catch ex As Exception
            If Debugger.IsAttached Then Debugger.Break()
          End Try
        Case Windows.Forms.DialogResult.Cancel
      End Select
    End Using

  End Sub

#End Region

  Private Sub btnDataPrivacy_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDataPrivacy.Click
    Using FromShowPrivacyHelper As ShowPrivacyHelper = New ShowPrivacyHelper

    End Using
  End Sub

#Region "ReqOnline"

  Private Sub btnRequestOnline_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRequestOnline.Click
    ' While GlobalEnvironment reports a request in progress, the click only changes the caption to
    ' "request is running".
    If Not _GlobalEnvironment.IsRequestingWebservice Then
      btnRequestOnline.Enabled = False
      Execute_ManuellRequest()
    Else
      btnRequestOnline.Text = My.Resources.RequestIsRunning
    End If
  End Sub

  ''' <summary>
  ''' Also handles GlobalEnvironment's trigger event. It waits on the UI thread for up to 11 rounds
  ''' of 250 ms, 2.75 seconds in all, for an idle worker and an online connection, and then
  ''' continues whatever the result.
  ''' </summary>
  Private Sub Execute_ManuellRequest() Handles _GlobalEnvironment.OnTriggerOnlineRequest
    If _Connection Is Nothing Then
      _Connection = New Connection
    End If

    ToolTip.SetToolTip(Me.btnRequestOnline, "")
    For index = 0 To 10
      If Me.BackgroundWorker_Request.IsBusy = True Or _Connection.IsOnline = False Then
        Thread.Sleep(250)
      ElseIf Me.BackgroundWorker_Request.IsBusy = False AndAlso _Connection.IsOnline = True Then
        Exit For
      End If
    Next
    ToolTip.SetToolTip(Me.btnRequestOnline, My.Resources.ToolTip_btnRequestOnline)

    ' A +key-activated program asks first whether a new code should be requested online; No ends
    ' the request.
    If Me.ActivatedWithPluskey Then
      Dim result As Windows.Forms.DialogResult = MessageBox.Show(String.Format(My.Resources.Msg_Info_ProgramWasActivatedWithPlusKey, Environment.NewLine, My.Resources.Msg_Question_WantRequestNewCodeOnline), My.Resources.MsgBox_Caption,
                                                 MessageBoxButtons.YesNo, MessageBoxIcon.Question)
      If result = System.Windows.Forms.DialogResult.No Then Exit Sub
    End If
    'Dalnono DSGVO 
    If _DataDSVGO IsNot Nothing AndAlso _DataDSVGO.IsConsentRegistration = False Then
      HandleDSGVO.Msg_NoRegistrationWithoutConsent()
      Exit Sub
    End If

    If Not _UserData Is Nothing Then
      ' A request needs a valid email and a GUID; otherwise the user-data dialog opens.
      If IsEmailOk() AndAlso Not String.IsNullOrEmpty(_UserData.GUID) Then
        If Me.BackgroundWorker_Request.IsBusy = False Then
          ProgressBar.Visible = True
          StartOnlineRequestToWebservice()
        End If
      Else
        Show_Edit_UserData()
      End If
    End If
  End Sub

  Private Sub StartOnlineRequestToWebservice()
    ' The busy check keeps a second RunWorkerAsync from being called while a request runs, which
    ' BackgroundWorker would reject.
    If Not Me.BackgroundWorker_Request.IsBusy Then
      PrepareInternalSettingsForUI()
      Me.BackgroundWorker_Request.RunWorkerAsync()
    End If
  End Sub

  Private Sub PrepareInternalSettingsForUI()
    Dim con As New Connection
    ' Turns off the Connection class's online message for the request, resets the progress bar and
    ' starts the tick counter at zero.
    Connection.DisplayOnlineMessage = False
    ProgressBar.Value = 0
    ProgressBar.Visible = True
    Timer1.Enabled = True
    _ticks = 0
  End Sub

#End Region

#End Region

#Region "Webservice"

  ''' <summary>
  ''' Given XML string is parsed if valid it is handled over to TestAnswerKey(ByVal KeyCode As String) of function class validation
  ''' </summary>
  ''' <param name="AnswerFromWebservice_XML"></param>
  ''' <returns>String</returns>
  ''' <remarks></remarks>
  Private Function Evaluate_XML_Serial(ByVal AnswerFromWebservice_XML As String) As String
    Dim xDoc_Result As Xml.XmlDocument
    xDoc_Result = New Xml.XmlDocument()
    Try
      xDoc_Result.LoadXml(AnswerFromWebservice_XML)
    Catch ex As Exception
      _log.WriteLogEntry(String.Format("Evaluate XML Serial from webservice answer: {0}", ex.Message), Logging.LogEntryType.Error_, "")
    End Try
    ' The serial is the inner XML of the root element; for example an answer
    ' "<serial>ABCD-1234</serial>" yields "ABCD-1234" when that text passes the answer-key
    ' pattern.
    Dim ProvXml_Serial = xDoc_Result.DocumentElement.InnerXml


    If ValidatingRegEx.TestAnswerKey(ProvXml_Serial) Then
      Return ProvXml_Serial
    Else
      Return String.Empty
    End If
  End Function

  ''' <summary>
  ''' Tests regex for email address format ok
  ''' </summary>
  ''' <returns>Returns boolean</returns>
  ''' <remarks></remarks>
  Private Function IsEmailOk() As Boolean

    ' Without user data the result is False and nothing is shown; an empty or badly formed address
    ' also gives False, after Message_EmailAddressFailed.
    If Not _UserData Is Nothing Then ' Email form for editing UserData is displayed if email txtbox is empty.
      If String.IsNullOrEmpty(_UserData.Email) Then
        Me._isEmailOk = False
        Me.Message_EmailAddressFailed()
      ElseIf ValidatingRegEx.TestEmail(Me._UserData.Email) = True Then
        Me._isEmailOk = True
      Else
        Me._isEmailOk = False
        Me.Message_EmailAddressFailed()
      End If
    Else
      Return False
    End If
    Return Me._isEmailOk
  End Function

  Private Sub Message_EmailAddressFailed()
    ' A Static local, so per form instance; it is set only after the dialog returns, so confirming
    ' a still invalid address with OK opens the dialog again through Show_Edit_UserData and
    ' IsEmailOk.
    Static notAskAgain As Boolean
    If notAskAgain = False Then
      MessageBox.Show(String.Format(My.Resources.Msg_PleaseEnterE_MailAddress, Environment.NewLine), String.Format("{0}  {1}", _GlobalEnvironment.ProgramName, My.Resources.MsgBox_Caption),
                      MessageBoxButtons.OK, MessageBoxIcon.Information)
      Show_Edit_UserData()
      notAskAgain = True
    End If

  End Sub
#End Region

#Region "Timer1"

  Private Sub Timer1_Tick1(ByVal sender As Object, ByVal e As System.EventArgs) Handles Timer1.Tick
    ' Counts up to 100 and wraps to 0; the text shows the count in tenths, for example 25 ticks
    ' give "2.5 s".
    _ticks += 1
    Me.ProgressBar.Value = _ticks
    Me.ProgressBar.Text = String.Format("{0} s", _ticks / 10)
    If _ticks = 100 Then
      _ticks = 0
    End If

    Me.Update()
  End Sub

#End Region

#Region "Draw/Register Infos"
  ''' <summary>
  ''' Interprets the Length of RemainingDays and in case it is necessary; Changes font colour to red for example.
  ''' </summary>
  ''' <remarks></remarks>
  Private Sub DrawRegistrationInfo_RemainingTerm()
    ' Days of 0 or less disable OK; 1 to 4 days add a grace-period hint; 5 to 30 days are red with
    ' Cancel hidden; above 30 they are black. Here 30 counts as a warning, while Set_HeaderText
    ' treats 30 as unlimited.
    Dim remainingDays As Integer = _SoftReg.RemainingTerm
    Select Case remainingDays
      Case Is <= 0
        RemainingDaysValue.ForeColor = Color.Red
        ToolTip.SetToolTip(Me.btnCancel, String.Format(My.Resources.ToolTip_ApplicationTerminatedWithoutActivation, Environment.NewLine))
        SetText_OkButton()
        btnOk.Enabled = False

      Case 1 To 4
        RemainingDaysValue.ForeColor = Color.Red
        ToolTip.SetToolTip(Me.btnCancel, String.Format(My.Resources.ToolTip_ApplicationTerminatedWithoutActivation, Environment.NewLine))
        ToolTip.SetToolTip(Me.btnOk, String.Format(My.Resources.ToolTip_HintRunOnlyGracePeriod3Days, Environment.NewLine))
        SetText_OkButton()
      Case Is <= _WarningLimitRemainingPeriod
        RemainingDaysValue.ForeColor = Color.Red
        ToolTip.SetToolTip(Me.btnOk, String.Format(My.Resources.ToolTip_CloseThisDialog, Environment.NewLine))
        SetText_OkButton()
        btnCancel.Visible = False
      Case Else
        RemainingDaysValue.ForeColor = Color.Black
        ToolTip.SetToolTip(Me.btnOk, String.Format(My.Resources.ToolTip_CloseThisDialog, Environment.NewLine))
        SetText_OkButton()
        btnCancel.Visible = False
    End Select

  End Sub

  Private Sub SetText_OkButton()
    ' Opened from the splash screen the button reads Start, otherwise OK with a close-dialog
    ' tooltip.
    Select Case Me.CalledfromSplash
      Case False
        btnOk.Text = My.Resources.Term_OK
        ToolTip.SetToolTip(Me.btnOk, My.Resources.ToolTip_CloseThisDialogBox)
      Case True
        btnOk.Text = My.Resources.Term_Start
    End Select
  End Sub


  Private Sub OKButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOk.Click

    ' Example: a baseline of 10 days and 375 now logs that the term was extended.
    If Me._PreviousRemainingDays = Me._SoftReg.RemainingTerm Then
      _log.WriteLogEntry("The remaining term is not changed", Logging.LogEntryType.Info_, "")
    ElseIf Me._PreviousRemainingDays > Me._SoftReg.RemainingTerm Then
      _log.WriteLogEntry("The remaining term has been shortened", Logging.LogEntryType.Info_, "")
    Else
      _log.WriteLogEntry("The remaining term was extended", Logging.LogEntryType.Info_, "")
    End If

    _log.StopLogging()
    RaiseEvent Start(Me, System.EventArgs.Empty)
    Me.Close()
  End Sub

#End Region

#End Region

#Region " Implements "

#Region "Set Language "
  Public Sub RefreshText(ByVal culture As System.Globalization.CultureInfo) Implements ISoftRegAuto_frmRegistration.RefreshText
    _log.WriteLogEntry(String.Format("RefreshText Set langugage to {0} Trigger: ISoftRegAuto_frmRegistration.RefreshText", culture), Logging.LogEntryType.Info_, "")

    ' Layout is captured or restored first, then the culture is applied; a language picked in the
    ' user-data dialog is applied last and wins, and its flag is cleared.
    CapturingOrRestoringControlCollection()
    Me.Setlanguage(culture.ToString())

    If _GlobalEnvironment.LanguageChangedByUserDataDialog = True Then
      Setlanguage(_GlobalEnvironment.LanguageSelctedByUserDataDialog.ToString)
      _GlobalEnvironment.LanguageChangedByUserDataDialog = False
    End If

    DrawRegistrationInfo_RemainingTerm()
    Set_HeaderText()
    DisplayCurrentRegInfo()
    Me.Invalidate()
    Me.Update()
  End Sub

  Private Sub SetToolTips()

    ToolTip.SetToolTip(Me.btnRequestOnline, My.Resources.ToolTip_btnRequestOnline)
    ToolTip.SetToolTip(Me.btnInternet, String.Format(My.Resources.ToolTip_btnInternet, Environment.NewLine))
    ToolTip.SetToolTip(Me.btnEditUserData, String.Format(My.Resources.ToolTip_btnEditUserData, Environment.NewLine))
    ToolTip.SetToolTip(Me.btnEmail, String.Format(My.Resources.ToolTip_btnEmail, Environment.NewLine))
    ToolTip.SetToolTip(Me.GroupBoxOnlineActivation, String.Format(My.Resources.ToolTip_AdviceImmediateActivation, Environment.NewLine))
    ToolTip.SetToolTip(Me.txtAuthoristaionCode, My.Resources.ToolTip_InputFieldAuthorisationCode)
    ToolTip.SetToolTip(Me.btnActivate, String.Format(My.Resources.ToolTip_ManuallyActivation, Environment.NewLine))
    ToolTip.SetToolTip(Me.btnLanguage, String.Format(My.Resources.ToolTip_btnLanguage, Environment.NewLine))
    ToolTip.SetToolTip(Me.btnCancel, My.Resources.ToolTip_btnCancel)
    ToolTip.SetToolTip(Me.btnOk, My.Resources.ToolTip_btnStart)
    ToolTip.SetToolTip(Me.btnSettings, My.Resources.ToolTip_btnSettings)
    ToolTip.SetToolTip(picPlusKey, My.Resources.ToolTip_SpecialKey)
    DisplayOnlineStatus_Result()
  End Sub
#End Region

#Region "Raise Language Changed"

  ''' <summary>
  ''' Overload for GlobalEnvironment's language event: it applies the culture, sets the flag so
  ''' OnLoad and RefreshText apply it again, and forwards the name to this form's listeners.
  ''' </summary>
  Private Sub Setlanguage(e As EventArgs_String) Handles _GlobalEnvironment.OnLanguageChanged

    Setlanguage(e.String_Value)
    _GlobalEnvironment.LanguageChangedByUserDataDialog = True
    RaiseEvent OnLanguageChanged(New EventArgs_String(e.String_Value.ToString))

    SetToolTips()
  End Sub

  Private Sub Setlanguage(ByVal Culture As String)
    _log.WriteLogEntry(String.Format("frmRegistration Language Changed to {0}", Culture), Logging.LogEntryType.Info_, "")

    Dim currentCultureInfo As System.Globalization.CultureInfo = New System.Globalization.CultureInfo(Culture)

    ' Applying the designer resources resets text and can reset layout, which is why the saved
    ' locations and sizes are restored further down.
    Dim ResourceManager As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(Me.GetType)
    ResourceManager.ApplyResources(Me, "$Me", currentCultureInfo)
    ApplyRessourcesAllControls(Me, ResourceManager, currentCultureInfo)

    ' The thread cultures change after the resources are applied, so the My.Resources lookups in
    ' the calls below use the new culture; an unknown culture name throws from the CultureInfo
    ' constructor.
    System.Threading.Thread.CurrentThread.CurrentCulture = New System.Globalization.CultureInfo(Culture)
    System.Threading.Thread.CurrentThread.CurrentUICulture = New System.Globalization.CultureInfo(Culture)


    lblDebugCurrentUICultureValue.Text = System.Threading.Thread.CurrentThread.CurrentUICulture.DisplayName.ToString
    lblOsVersionValue.Text = CommonData.OperatingSystem.ToString()
    If _UserData IsNot Nothing Then
      ' Rebuilds the Agent string, which also re-reads the consent flags.
      Get_AgentVersion(_UserData)
    End If
    LabelAgent.Text = _GlobalEnvironment.Agent


    If _GlobalEnvironment.InitialfrmRegistration AndAlso _GlobalEnvironment.ListTagsFrmRegistration.Any Then
      ReAssignTagContentToControl(Me)
    End If

    DisplayCurrentRegInfo()
    ' Recaptures the email button caption in the new language so the offline toggle restores the
    ' right text.
    _btnEmailText = btnEmail.Text.ToString
    Me.Set_HeaderText()
    SetToolTips()
  End Sub

  ''' <summary>
  '''  Apply language settings to all controls
  ''' </summary>
  ''' <param name="control">Control to apply language settings</param>
  ''' <param name="resManager">Ressource manager</param>
  ''' <param name="cInfo">Culture info</param>
  ''' <remarks>May 26, 2016 #928</remarks>
  Private Sub ApplyRessourcesAllControls(ByVal control As Control, ByVal resManager As System.ComponentModel.ComponentResourceManager, ByVal cInfo As System.Globalization.CultureInfo)

    ' Depth-first: children get their resources before their parent; a control without entries in
    ' the resource file is left unchanged.
    For Each control_ As Control In control.Controls

      If control_.Controls.Count > 0 Then
        ApplyRessourcesAllControls(control_, resManager, cInfo)
      End If
      resManager.ApplyResources(control_, control_.Name, cInfo)

    Next

  End Sub

#End Region

#Region "Set position of Form "
  <System.Diagnostics.DebuggerStepThrough()>
  Private Sub OnMouseDown(ByVal Sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles panelTop.MouseDown, Me.MouseDown, lblHeader_1.MouseDown
    ' Dragging is off when shown from the splash screen. The cursor's offset from the form's corner
    ' is stored, and the form goes to cursor minus offset. Example: cursor (500, 300) with offset
    ' (20, 10) gives Left 480, Top 290.
    If Me._CalledFromSplash Then ' 1768
      'Empty
    Else
      _MouseButton = e.Button
      Me.Update()
      With _CurrentPosition
        .X = Cursor.Position.X - Me.Left
        .Y = Cursor.Position.Y - Me.Top
      End With
    End If
  End Sub

  <System.Diagnostics.DebuggerStepThrough()>
  Private Sub OnMouseMove(ByVal Sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles panelTop.MouseMove, Me.MouseMove, lblHeader_1.MouseMove
    If Me._CalledFromSplash Then    ' 1768
      'Empty
    Else
      ' Only a held left button moves the form; the stored button is cleared on mouse-up.
      Select Case _MouseButton
        Case Windows.Forms.MouseButtons.Left
          Me.Top = Cursor.Position.Y - _CurrentPosition.Y
          Me.Left = Cursor.Position.X - _CurrentPosition.X
          Me.Update()
        Case Windows.Forms.MouseButtons.None
          Me.Update()
      End Select
    End If
  End Sub

  <System.Diagnostics.DebuggerStepThrough()>
  Private Sub OnMouseUp(ByVal Sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles panelTop.MouseUp, Me.MouseUp, lblHeader_1.MouseUp
    If Me._CalledFromSplash Then    ' 1768
      'Empty
    Else
      _MouseButton = Windows.Forms.MouseButtons.None
    End If

  End Sub

#End Region

#Region " Window Buttons "
  Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
    ' From the splash screen with four or fewer days left, Cancel ends the whole application after
    ' raising the cancel event; otherwise it just closes the form.
    If _SoftReg.RemainingTerm <= 4 AndAlso _CalledFromSplash Then
      Me.Close()
      RaiseEvent OnRegistrationCancelled(Me, System.EventArgs.Empty)
      Application.Exit()
    Else
      Me.Close()
    End If
  End Sub

#End Region

#Region " Internet Connection State "

  Private Sub DisplayOnlineStatus()
    ' Runs in the connection worker's DoWork: it shows the yellow "checking" state and creates the
    ' Connection whose result is displayed on completion.
    picOnlineStatus.BackgroundImage = My.Resources.Ball_yellow
    Me.ToolTip.SetToolTip(Me.btnEmail, String.Format(My.Resources.ToolTip_StatusYellow, Environment.NewLine))
    Me.Invalidate()

    _Connection = New Connection

  End Sub

  Private Sub BackgroundWorker_Connection_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorker_Connection.DoWork
    DisplayOnlineStatus()

  End Sub

  Private Sub BackgroundWorker_Connection_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BackgroundWorker_Connection.RunWorkerCompleted
    DisplayOnlineStatus_Result()
  End Sub

  Private Sub DisplayOnlineStatus_Result()
    If Not Me._Connection Is Nothing Then
      If Me._Connection.IsOnline = True Then
        ' Static, so the green online icon and tooltip are set only once per form instance;
        ' offline states are redrawn on every call.
        Static DoOnce As Boolean
        If Not DoOnce Then
          DoOnce = True
          picOnlineStatus.BackgroundImage = My.Resources.user_online
          Me.ToolTip.SetToolTip(Me.picOnlineStatus, My.Resources.ToolTip_StatusGreen_Online)
          Me._FlagEmailOnlineStatus = True
        End If
      Else
        ' Both offline cases use the same image; only the tooltip differs between no network at
        ' all and a network that is up without online access.
        If Me._Connection.NetWorkStatus = False Then
          picOnlineStatus.BackgroundImage = My.Resources.user_offline
          Me.ToolTip.SetToolTip(Me.picOnlineStatus, My.Resources.ToolTip_StatusRed_Offline)
          Me._FlagEmailOnlineStatus = False
        Else
          picOnlineStatus.BackgroundImage = My.Resources.user_offline
          Me.ToolTip.SetToolTip(Me.picOnlineStatus, My.Resources.ToolTip_StatusBlue_Indifferent)
          Me._FlagEmailOnlineStatus = False
        End If
      End If
    End If
    Me.Invalidate()
  End Sub

#End Region

#Region "LabelMailClick"
  ''' <summary>
  ''' STR_Mailto = "mailto:" hard codet
  ''' </summary>
  ''' <remarks></remarks>
  Const STR_Mailto As String = "mailto:"
  Private Sub LinkLabel_Mail_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel_Mail.LinkClicked
    Try
      ' Win32Exception is caught separately, so a failure to start a mailto handler shows a
      ' dedicated message.
      Process.Start(String.Concat(STR_Mailto, DirectCast(sender, LinkLabel).Text))
    Catch k As System.ComponentModel.Win32Exception
      MessageBox.Show(My.Resources.CreatingEMailFailed, My.Resources.MsgBox_Caption, MessageBoxButtons.OK, MessageBoxIcon.Error)
    Catch ex As Exception
      MessageBox.Show(ex.Message.ToString, My.Resources.MsgBox_Caption, MessageBoxButtons.OK, MessageBoxIcon.Error)
    End Try
  End Sub

  Private Sub LinkLabel_Web_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel_Web.LinkClicked
    Try
      System.Diagnostics.Process.Start(DirectCast(sender, LinkLabel).Text)
    Catch ex As Exception
      MessageBox.Show(ex.Message.ToString, My.Resources.MsgBox_Caption, MessageBoxButtons.OK, MessageBoxIcon.Warning)
    End Try
  End Sub

#End Region

#Region "Email Client"
  Private Sub btnAllowEmail_Click(sender As Object, e As EventArgs) Handles btnAllowEmail.Click
    ' Debug-only toggle that changes whether an email client counts as present when sending by
    ' email.
    _SystemHasEmailClient = Not _SystemHasEmailClient
  End Sub
#End Region

  Private Sub btnSendLogFile_Click(sender As Object, e As EventArgs)

  End Sub

#Region "RequestInitiatedByChangedUserData"
  ''' <summary>
  ''' UI for debug mode
  ''' </summary>
  ''' <value>returns Current Windows UI Culture</value>
  ''' <returns></returns>
  ''' <remarks>
  ''' </remarks>
  Public ReadOnly Property Debug_CurrentUICulture() As Globalization.CultureInfo
    Get
      Return System.Threading.Thread.CurrentThread.CurrentUICulture
    End Get
  End Property

#End Region

#End Region

#Region "EventHandeling"

  Private Sub RequestInitiatedByChangedUserData_StatusChangedByEvent(ByVal e As EventArgs_Boolean) Handles _GlobalEnvironment.OnChanged_StatusRequestInitiatedByChangedUserData
    ' GlobalEnvironment passes the flag via event; the property stores it for
    ' SuccessfullyActivated.
    RequestInitiatedByChangedUserData = e.BooleanValue
  End Sub

#Region "RequestInitiatedByChangedUserData"

  ''' <summary>
  ''' Notification that call came from dialogue Userdata
  ''' </summary>
  ''' <remarks>
  ''' The parameter cannot be transmitted via event. That's why the property was defined.
  ''' </remarks>
  Public Property RequestInitiatedByChangedUserData() As Boolean
    Get
      Return _RequestInitiatedByChangedUserData
    End Get
    Set(ByVal Value As Boolean)
      Me._RequestInitiatedByChangedUserData = Value
    End Set
  End Property

#End Region

#End Region
  ''' <summary>
  ''' Shows select language dialogue
  ''' </summary>
  ''' <param name="sender"></param>
  ''' <param name="e"></param>
  ''' <remarks></remarks>

  Private Sub btnLanguage_Click(sender As Object, e As EventArgs) Handles btnLanguage.Click

    ' Toggles the panel; each opening adds a new selector form docked into the panel's controls.
    If Panel_Language.Visible = True Then
      Panel_Language.Visible = False
      Return
    End If

    Panel_Language.Visible = True
    Panel_Language.BringToFront()
    Dim frm As frmLanguageSelector = New frmLanguageSelector(Me._ListOfSatelliteAssemlies)
    DockWinInControl(frm, Panel_Language)
    frm.Show()
  End Sub

  Public Shared Sub DockWinInControl(wForm As Form, Cont As Control)

    ' A Form can only be added as a child control once TopLevel is False; with no border and Dock
    ' Fill it fills the host control.
    wForm.FormBorderStyle = Windows.Forms.FormBorderStyle.None
    wForm.TopLevel = False
    wForm.Dock = DockStyle.Fill
    Cont.Controls.Add(wForm)

  End Sub

  Private Sub btnHelp_Click(sender As Object, e As EventArgs) Handles btnHelp.Click
    HelpProvider.HelpNamespace = CommonData.HelpNamespace_Registration
    Help.ShowHelp(btnHelp, HelpProvider.HelpNamespace, HelpNavigator.TopicId, "1000")
    Windows.Forms.MessageBox.Show(My.Resources.btnHelp_NotImplementedYet, "Help", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Information)
  End Sub

  Private Sub btnSettings_Click(sender As Object, e As EventArgs) Handles btnSettings.Click
    ' The settings dialog edits _UserDataEx in place, and the file is written however the dialog
    ' was closed.
    Dim fromSettings As New frmLimitRequest(Me._UserDataEx)
    fromSettings.ShowDialog()
    Try
      HandleUserData.XMLSerialize(Me._UserDataEx, HandleUserData.GetFileName_UserRegDatEx, Nothing)
    Catch ex As Exception
      If Debugger.IsAttached Then
        Debugger.Break()
      End If
    End Try
  End Sub


  Private Sub picPlusKey_Click(sender As Object, e As EventArgs) Handles picPlusKey.Click
    lblPlusKey.Visible = True
    Me.picPlusKey.Visible = False
  End Sub

  Private Sub lblPlusKey_Click(sender As Object, e As EventArgs) Handles lblPlusKey.Click
    lblPlusKey.Visible = False
    Me.picPlusKey.Visible = True
  End Sub

  Private Sub chkRegisterOffline_CheckedChanged(sender As Object, e As EventArgs) Handles chkRegisterOffline.CheckedChanged
    ' Offline mode replaces the email button's icon and caption, and the email click then sends
    ' without asking.
    _GlobalEnvironment.UserWantOfflineRequest = chkRegisterOffline.Checked
    If _GlobalEnvironment.UserWantOfflineRequest Then
      btnEmail.Image = Nothing
      btnEmail.Text = My.Resources.btnEmail_Offline_Registration
    Else
      btnEmail.Image = My.Resources.Mail_16x16
      btnEmail.Text = _btnEmailText.ToString
    End If
  End Sub
#Region "BGEnable"
  Private Sub btnRequestOnline_EnableChanged(ByVal e As EventArgs_Boolean) Handles _GlobalEnvironment.OnChanged_EnableBtnRequestOnline
    ' Lets GlobalEnvironment enable or disable the request button from outside this form.
    btnRequestOnline.Enabled = e.BooleanValue
  End Sub
#End Region

  ''' <summary>
  ''' Walks child controls depth-first and restores location and size for every named control that
  ''' has a saved entry.
  ''' </summary>
  Private Sub ReAssignTagContentToControl(ByVal control As Control)

    For Each control_ As Control In control.Controls

      If control_.Controls.Count > 0 Then
        ReAssignTagContentToControl(control_)
      End If

      If Not control_ Is Nothing AndAlso Not String.IsNullOrEmpty(control_.Name) Then
        RestoreTag(control_, control_.Name)
      End If

    Next
    Me.Update()
  End Sub

  Private Sub RestoreTag(ctl_ As Control, Ctl_Name As String)
    For Each item As ControlTagInfo In _listContrlTagInfo
      ' Name comparison is case-sensitive, and only the first entry with a matching name is used.
      If item.Name.Equals(Ctl_Name) Then
        If item Is Nothing Then Exit For
        ctl_.Location = item.Location
        ctl_.Size = item.Size

        Me.Update()
        Exit For
      End If

    Next
  End Sub


#Region "TaskProgressSteps"
  ''' <summary>
  ''' Depth-first capture of every named control; entries are appended, so calling it twice would
  ''' leave duplicates whose first copy wins in RestoreTag.
  ''' </summary>
  Private Sub CreateControlTag(ByVal control As Control)
    For Each control_ As Control In control.Controls

      If control_.Controls.Count > 0 Then
        CreateControlTag(control_)
      End If

      If Not control_ Is Nothing AndAlso Not String.IsNullOrEmpty(control_.Name) Then
        AssignLocationInfoToControlTag(control_, control_.Name)
      End If
    Next
  End Sub

  Private Sub AssignLocationInfoToControlTag(ctl_ As Control, Ctl_Name As String)
    _listContrlTagInfo.Add(New ControlTagInfo With {.Name = Ctl_Name, .Location = ctl_.Location, .Size = ctl_.Size})
  End Sub

#End Region

  Private Sub btnDSVGO_Click(sender As Object, e As EventArgs) Handles btnDSVGO.Click
    ' The consent dialog edits the cached consent data; afterwards the Agent is copied into the
    ' user data and the saved layout is restored.
    Using DSGVOform As frmDSGVO = New frmDSGVO(_DataDSVGO)
      DSGVOform.ShowDialog()
    End Using
    If _UserData IsNot Nothing Then
      _UserData.Agent = _GlobalEnvironment.Agent
    End If
    ReAssignTagContentToControl(Me)

    If _UserData IsNot Nothing Then
      ' Activation and online request are re-enabled only when consent now permits registration.
      If IsRegistrationAllowed() Then
        btnActivate.Enabled = True
        btnRequestOnline.Enabled = True
      End If
    End If
  End Sub

  Private Sub lblRegKey5_LocationChanged(sender As Object, e As EventArgs) Handles lblRegKey5.LocationChanged
  End Sub
End Class
