' Shows the consent dialog for data protection, where the user sets three consents (registration,
' information and marketing), and saves them through the shared DSGVO handler. The constructor
' loads the passed data into the checkboxes, and the checkbox handlers write changes back only
' once the form has been shown. The accept button asks about registration consent if it is
' missing, saves the data, builds the agent string and notifies the global environment. OnClosing
' cancels every close until the accept flag is set. The form can be dragged by its panels and
' labels because they share one set of mouse handlers.
Imports System.ComponentModel
Imports System.Reflection

''' <summary>
''' DSVGO Dialog Form!
''' <para>Can only be closed via the accept button.</para>
''' </summary>
Public Class frmDSGVO
    Inherits System.Windows.Forms.Form

#Region "TypeDeclarations"

    Private Enum ScrollBarDirection As Integer
        SB_HORZ = &H0
        SB_VERT = &H1
        SB_CTL = &H2
        SB_BOTH = &H3
    End Enum
#End Region

#Region "Properties"

#Region "   GlobaleVariables"

    ''' <summary>
    ''' Instances from GetInstance, so this form works on the same environment, handler and log as
    ''' the rest of the program.
    ''' </summary>
    Private WithEvents _GlobalEnvironment As GlobalEnvironment
    Private WithEvents _HandelDSGVO As HandleDSGVO
    Private WithEvents _log As Logging

#End Region

    Private _Data As DSGVO_Data
    Private _IsInizialized As Boolean
    ''' <summary>
    ''' Records a name, location and size for each control; ReAssignTagContentToControl restores
    ''' layouts from it and CreateControlTag adds to it.
    ''' </summary>
    Private _list As List(Of ControlTagInfo)
    Private _Connection As Connection

#End Region

#Region "Methods"

    Public Sub New(ByVal Data_ As DSGVO_Data)

        ' These are obtained before InitializeComponent so they exist before any designer-raised
        ' event.
        _GlobalEnvironment = GlobalEnvironment.GetInstance
        _HandelDSGVO = HandleDSGVO.GetInstance
        _log = Logging.GetInstance

        _list = _GlobalEnvironment.ListTagsFrmDSGVO
        _Connection = New Connection

        ' This call is required by the designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.

        _Data = Data_
        ' A missing data object stops here under the debugger; RestoreSettingsFromDSGVOData skips
        ' it, but OnClosing and the accept button read _Data without a check.
        If (_Data Is Nothing) AndAlso (System.Diagnostics.Debugger.IsAttached) Then
            System.Diagnostics.Debugger.Break()
        End If
        ' Setting Checked here raises CheckedChanged, but _IsInizialized is still False, so the
        ' handlers do not write the values back into _Data.
        RestoreSettingsFromDSGVOData()
    End Sub
    Private Const STR_Mailto As String = "mailto:"
    Private _MouseButton As MouseButtons = MouseButtons.None
    Private _CurrentPosition As New Point
    ''' <summary>
    ''' handle the behind of mousedown
    ''' </summary>
    <DebuggerStepThrough()>
    Private Sub OnMouseDown(ByVal Sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) _
                Handles Me.MouseDown, PanelTop.MouseDown, LabelRevokeConsent.MouseDown, LabelIntro.MouseDown,
                    Panel1.MouseDown, LabelTextRegistration.MouseDown, LabelHeaderRegistration.MouseDown

        ' e.X and e.Y are relative to the control that raised the event, not to the form, so the
        ' offset is taken from the screen cursor and the form's corner.
        _MouseButton = e.Button
        Update()
        ' save current position of cursor
        _CurrentPosition.X = Cursor.Position.X - Left
        ' Stores the cursor's offset from the form's top-left corner. Example: Left = 100 and
        ' cursor X = 130 give an offset of 30.
        _CurrentPosition.Y = Cursor.Position.Y - Top
    End Sub
    ''' <summary>
    ''' Handle the behind of mousemove
    ''' </summary>
    <DebuggerStepThrough()>
    Private Sub OnMouseMove(ByVal Sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) _
        Handles Me.MouseMove, PanelTop.MouseMove, LabelRevokeConsent.MouseMove, LabelIntro.MouseMove,
                    Panel1.MouseMove, LabelTextRegistration.MouseMove, LabelHeaderRegistration.MouseMove
        ' Moves the form only while the left button is held. With offset 30, a cursor at X = 180
        ' gives Left = 150, so the grab point stays under the cursor. Other buttons are stored but
        ' do not move it.
        Select Case _MouseButton
            Case MouseButtons.Left
                Top = Cursor.Position.Y - _CurrentPosition.Y
                Left = Cursor.Position.X - _CurrentPosition.X
                Update()

            Case MouseButtons.None
                Update()

        End Select
    End Sub
    ''' <summary>
    ''' handle the behind of mouseup
    ''' </summary>
    <DebuggerStepThrough()>
    Private Sub OnMouseUp(ByVal Sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) _
        Handles Me.MouseUp, PanelTop.MouseUp, LabelRevokeConsent.MouseUp, LabelIntro.MouseUp,
                    Panel1.MouseUp, LabelTextRegistration.MouseUp, LabelHeaderRegistration.MouseUp

        ' Clearing the button ends the drag, so later moves without a button only redraw.
        _MouseButton = MouseButtons.None
    End Sub


    Protected Overrides Sub OnLoad(ByVal e As EventArgs)
        MyBase.OnLoad(e)
        ' Runs after base OnLoad raises Load, so this position overrides any set by Load handlers.
        picLogo.Location = New Point(40, 20)
    End Sub

    Protected Overrides Sub OnShown(e As EventArgs)
        MyBase.OnShown(e)
        ' From here on, checkbox changes count as user input and are copied into _Data.
        _IsInizialized = True
    End Sub

    Protected Overrides Sub OnClosing(e As CancelEventArgs)
        MyBase.OnClosing(e)

        ' The close proceeds only if the accept button has set the flag, and the data is then
        ' written again here. The button sets the flag before any check, so after one click, later
        ' closes by any route pass this test.
        If _Data.IsDSGVOFormClosedViaAcceptedButton Then
            SerializeDSVGOData()
        Else
            e.Cancel = True
        End If

    End Sub

    Private Sub RestoreSettingsFromDSGVOData()
        'Restore Settings from Data
        If (_Data IsNot Nothing) Then
            chkAcceptInformation.Checked = _Data.IsConsentInformation
            chkAcceptMarketing.Checked = _Data.IsConsentMarketing
            chkConsentRegistration.Checked = _Data.IsConsentRegistration
        End If
    End Sub
    ''' <summary>
    ''' Write _data into dsgvo.xml
    ''' </summary>
    Private Function SerializeDSVGOData() As Boolean
        ' The handler writes whatever object it holds, so _Data must be assigned first.
        _HandelDSGVO.DataDSGVO = _Data  ' Assign Datas to Handler
        Return _HandelDSGVO.Write_DSGVO_Data()
    End Function
    Private Shared _messageBoxTitleDSGVO As String = "DALNONO Software Registration DSGVO"
    ''' <summary>
    ''' SHOW by demand   Zustimmung zur Registrierung
    ''' </summary>
    ''' <returns>
    '''  Yes -> return DiaLogResult.Yes
    '''  No -> return DialogResult.No
    '''  CANCEL -> return DialogResult.Cancel
    ''' </returns>
    Private Function MessageConsentRequiered() As DialogResult

        ' The resource text is formatted with Environment.NewLine as its argument {0}.
        Dim _ReturnValue As DialogResult = MessageBox.Show(String.Format(My.Resources.Msg_DSGVO_QuestionRegistraton,
                Environment.NewLine), _messageBoxTitleDSGVO,
            MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
        Return _ReturnValue
    End Function
    ''' <summary>
    ''' 1.) Check registration = consent
    '''               if not Question user about consent
    ''' 2.) Set new value agreed
    ''' </summary>
    Private Function CheckConsentRegistrationOnCloseing() As Boolean
        ' Yes records consent and returns True, No returns True with consent still False, and
        ' Cancel returns False. When consent is already given, no prompt is shown and the result
        ' is False. The button still closes the form then, because it also tests the consent flag.
        If (_Data.IsConsentRegistration = False) Then
            Dim _ReturnValue As DialogResult = MessageConsentRequiered()
            Select Case _ReturnValue
                Case DialogResult.Yes
                    _Data.IsConsentRegistration = True
                    ConsentAfterDemandBeforeClosing()
                    Return True
                Case DialogResult.Cancel
                    Return False
                Case DialogResult.No
                    _Data.IsConsentRegistration = False
                    Return True
                Case Else
                    If Debugger.IsAttached Then Debugger.Break()
            End Select
        End If : Return False
    End Function
    ''' <summary>
    ''' Set chkConsentRegistration to checked
    ''' </summary>
    Private Sub ConsentAfterDemandBeforeClosing()
        ' Setting Checked also runs the checkbox handler, which stores True again. Update paints
        ' the tick and the one-second sleep blocks the UI so the user sees it before the form
        ' closes.
        chkConsentRegistration.Checked = True
        Update()
        Threading.Thread.Sleep(1000)
    End Sub
    ''' <summary>
    ''' Flag if agreed or disagree
    ''' </summary>
    Private Sub chkConsentRegistration_CheckedChanged(sender As Object, e As EventArgs) Handles chkConsentRegistration.CheckedChanged
        ' Changes before OnShown come from RestoreSettingsFromDSGVOData and are ignored, as noted
        ' above.
        If _IsInizialized Then
            _Data.IsConsentRegistration = chkConsentRegistration.Checked
        End If
    End Sub
    ''' <summary>
    '''  Flag if agreed or disagree
    ''' </summary>
    Private Sub chkAcceptInformation_CheckedChanged(sender As Object, e As EventArgs) Handles chkAcceptInformation.CheckedChanged
        If _IsInizialized Then
            _Data.IsConsentInformation = chkAcceptInformation.Checked
        End If
    End Sub
    ''' <summary>
    '''  Flag if agreed or disagree
    ''' </summary>
    Private Sub chkAcceptMarketing_CheckedChanged(sender As Object, e As EventArgs) Handles chkAcceptMarketing.CheckedChanged
        If _IsInizialized Then
            _Data.IsConsentMarketing = chkAcceptMarketing.Checked
        End If
    End Sub

    Private Sub ReAssignTagContentToControl(control As Control)
        ' Children are visited before their parent's name is used, so the whole control tree is
        ' covered depth first.
        For Each ctl As Control In control.Controls
            If (ctl.Controls.Count > 0) Then
                ReAssignTagContentToControl(ctl)
            End If
            If ctl IsNot Nothing AndAlso (Not String.IsNullOrEmpty(ctl.Name)) Then
                RestoreTag(ctl, ctl.Name)
            End If
        Next

        Me.Update()
    End Sub
    Private Sub RestoreTag(ctl_ As Control, Ctl_Name As String)

        ' The first entry whose name matches wins; later entries with the same name are never
        ' applied.
        For Each _Info As ControlTagInfo In _list
            If _Info.Name.Equals(Ctl_Name) Then
                If _Info IsNot Nothing Then
                    ctl_.Location = _Info.Location
                    ctl_.Size = _Info.Size
                    ctl_.Update()
                    Update()
                End If : Exit For
            End If
        Next
    End Sub

    Private Sub CreateControlTag(ByVal control As Control)

        ' Walks the tree in the same order as ReAssignTagContentToControl, adding one entry for
        ' each named control.
        For Each ctl As Control In control.Controls
            If (ctl.Controls.Count > 0) Then
                CreateControlTag(ctl)
            End If
            If ctl IsNot Nothing AndAlso (Not String.IsNullOrEmpty(ctl.Name)) Then
                AssignLocationInfoToControlTag(ctl, ctl.Name)
            End If

        Next
    End Sub

    Private Sub AssignLocationInfoToControlTag(ByVal ctl_ As Control, Ctl_Name As String)

        ' Entries are only appended and never checked for duplicates. On a second pass RestoreTag
        ' would keep using the earlier values.
        Dim _Tag As New ControlTagInfo With {
                .Name = Ctl_Name,
                .Location = ctl_.Location,
                .Size = ctl_.Size
                }

        ' Add to List!
        _list.Add(_Tag)

    End Sub

    Private Sub btnReadAndUnderstood_Click(sender As Object, e As EventArgs) Handles btnReadAndUnderstood.Click
        Dim _IsOk As Boolean = True
        ' Set before the consent prompt, so the flag is stored even if the user cancels and the
        ' form stays open.
        _Data.IsDSGVOFormClosedViaAcceptedButton = True

        ' mit dieser Taste wird die DSGVO Daten.xml geschrieben.
        _Data.TimeStampLastModified = CDate(String.Format("{0:yyyy/MM/dd HH:mm:ss.ffff z}", DateTime.Now))

        ' Runs before serialization so the prompt's answer is included in the data that is
        ' written.
        Dim _IsConsentChecked As Boolean = CheckConsentRegistrationOnCloseing()
        Dim _IsSerizatedCorrectly As Boolean = SerializeDSVGOData()

        ' Builds the agent string from the final flags before the environment is told the user
        ' data changed.
        Get_AgentVersion()
        _GlobalEnvironment.OnUserDataChanged_()

        ' If saving fails, the method returns and the form stays open.
        If Not _IsSerizatedCorrectly Then
            If Debugger.IsAttached Then Debugger.Break()
            Return
        ElseIf _IsSerizatedCorrectly = _IsOk Then
            ' Continue all ok!
        Else
            Return
        End If

        ' The form closes when consent is stored or the prompt returned True (answered No); after
        ' Cancel it stays open.
        If (_Data.IsConsentRegistration) OrElse
            (_IsConsentChecked) Then
            Me.Close()
        End If

    End Sub

    Private Sub btnDataPrivacy_Click(sender As Object, e As EventArgs) Handles btnDataPrivacy.Click
        ' The block has no body, so all work is left to the helper's construction and disposal.
        Using ShowPrivacy = New ShowPrivacyHelper
        End Using
    End Sub

    Private Sub btnEmail_Click(sender As Object, e As EventArgs)

    End Sub

    Private Sub LinkLabelDalnonoSoftware_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabelDalnonoSoftware.LinkClicked
        Try
            ' The label text becomes a mailto: target, which the shell passes to the default mail
            ' handler.
            System.Diagnostics.Process.Start(STR_Mailto + CType(sender, LinkLabel).Text)
        Catch ex As Win32Exception
            _log.WriteLogEntry(String.Format("DSGVO  LinkLabelDalnonoSoftware.LinkClicked  {0}", ex.Message),
                               Logging.LogEntryType.Exception_, "")
            MessageBox.Show(My.Resources.CreatingEMailFailed, _messageBoxTitleDSGVO, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Catch ex As Exception
            _log.WriteLogEntry(String.Format("DSGVO  LinkLabelDalnonoSoftware.LinkClicked  {0}", ex.Message),
                               Logging.LogEntryType.Exception_, "")
            MessageBox.Show(ex.Message.ToString, _messageBoxTitleDSGVO, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Build up the User Information AgentVersion : String
    ''' <para>Receive VersionNumber from Assembly and collect info about the given Consents</para>
    ''' </summary>
    ''' <remarks>Bsp. " Agent 1.2.9685.7301 R(-) I(x) M(-)" </remarks>
    Private Sub Get_AgentVersion()
        '"Agent 1.2.9685.7301 R(-) I(X) M(-)"
        Dim _R As String = String.Empty
        Dim _I As String = String.Empty
        Dim _M As String = String.Empty
        Try
            ' Rx = Registration Ja Nein
            ' Ix = Consent Information Ja Nein
            ' Mx = Consent Marketing Ja Nein
            _R = If(_Data.IsConsentRegistration, "R(x)", "R(-)")
            _I = If(_Data.IsConsentInformation, "I(x)", "I(-)")
            _M = If(_Data.IsConsentMarketing, "M(x)", "M(-)")
        Catch ex As Exception
            _log.WriteLogEntry(String.Format("DSGVO Get_AgentVersion = {0}", ex.Message),
                               Logging.LogEntryType.Exception_, "")
        Finally
            ' Runs in Finally, so the agent string is built and logged even if reading the flags
            ' throws; markers not yet set are left without values.
            _GlobalEnvironment.Agent = String.Format("Agent {0} {1} {2} {3}", _
     System.Reflection.Assembly.GetExecutingAssembly.GetName.Version, _R, _I, _M)
            _log.WriteLogEntry(String.Format("DSGVO Closed Agent = {0}", _GlobalEnvironment.Agent),
                               Logging.LogEntryType.Info_, "")
        End Try

    End Sub

    Private Sub LinkLabel_Web_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabel_Web.LinkClicked
        Try
            ' The label text is passed to the shell as is, so it must be a full target the shell
            ' can open.
            Process.Start(CType(sender, LinkLabel).Text)
        Catch ex As Exception
            _log.WriteLogEntry(String.Format("DSGVO  LinkLabel_Web.LinkClicked  {0}", ex.Message),
                               Logging.LogEntryType.Exception_, "")
            MessageBox.Show(ex.Message.ToString, My.Resources.MsgBox_Caption, MessageBoxButtons.OK,
                            MessageBoxIcon.Warning)
        End Try

    End Sub
    ''' <summary>
    ''' Bring the top panel to the front and redraw
    ''' </summary>
    Private Sub picLogo_Click(sender As Object, e As EventArgs) Handles picLogo.Click

        ' Invalidate and Update force an immediate repaint of the panel and then the form, rather
        ' than waiting for the message loop.
        PanelTop.Invalidate()
        PanelTop.BringToFront()
        PanelTop.Update()
        Invalidate()
        Update()
    End Sub

#End Region

End Class
