' Builds registration-request e-mails and hands them to the default mail client as a mailto: URL
' started through the shell. SendEmailWithRequestForRegistration is the entry point: online
' requests go through BuildMailBody and SendEmailWithRequestForRegistrationExtracted, and offline
' requests become plain text that TrySaveRegistrationRequestToFile lets the user save. When no
' mail client is registered, MsgNoEmailClient reports it. Alert_Dalnono builds its own alert
' mailto: URL in the same way. All members are Shared, so _EmailWasSend, _Error and STR_newLine
' are state shared by every call in the process.
Imports System.ComponentModel
Imports System.Text
Imports SellaVia.SoftReg

Public Class EmailHandling

#Region " Declaration "

  ''' <summary>
  ''' Read once when the type is initialised; it is the address part of every mailto: URL built
  ''' here.
  ''' </summary>
  Private Shared _TargetAdress As String = GlobalEnvironment.emailDalnonoSoftwareRegistration
  ''' <summary>
  ''' URL-encoded CR LF, which serves as a line break inside a mailto: body. It is shared and
  ''' reassignable, and BuildMailBody sets it to empty when it formats an offline request.
  ''' </summary>
  Private Shared STR_newLine As String = "%0d%0a"
  ''' <summary>
  ''' 30 underscores; the "{0}{0}" formats below double it into a 60-character separator rule.
  ''' </summary>
  Private Shared STR_line As String = New String("_", 30)

  Private _log As Logging = Logging.GetInstance()
  ''' <summary>
  ''' Reset to False at the start of each SendEmailWithRequestForRegistration call, then set to
  ''' whether the mail client could be started.
  ''' </summary>
  Private Shared _EmailWasSend As Boolean
  ''' <summary>
  ''' Only ever set to True in the shown code; while it is True, a successful launch does not raise
  ''' OnUserInfoSubmittedViaEmail_.
  ''' </summary>
  Private Shared _Error As Boolean

#End Region

#Region " Property "

  ''' <summary>
  ''' Singleton used here for its Agent value in the mail body and to raise
  ''' OnUserInfoSubmittedViaEmail_.
  ''' </summary>
  Private Shared WithEvents _GlobalEnvironment As GlobalEnvironment = GlobalEnvironment.GetInstance()

#End Region

#Region " Functions "

  ''' <summary>
  ''' Builds a plain-text summary with real line breaks for the no-mail-client case. Empty optional
  ''' fields are skipped: the name line needs Lastname, and the town line needs both Postcode and
  ''' Town. Country, request code, GUID and OS are always written.
  ''' </summary>
  Private Shared Function BuildContentForTelephonRequest(_UserData As UserData) As String

    Dim result As New StringBuilder

    With result

      If Not String.IsNullOrEmpty(_UserData.Company) Then
        .AppendLine(String.Format("{0} : {1}", My.Resources.Term_Email_Company, _UserData.Company))
      End If

      If Not String.IsNullOrEmpty(_UserData.Lastname) Then
        ' The extra spaces after each label line up the colons in a fixed-width view.
        .AppendLine(String.Format("{0}    : {1} {2}", My.Resources.Term_Email_Name, _UserData.Firstname, _UserData.Lastname))
      End If

      If Not String.IsNullOrEmpty(_UserData.Street) Then
        .AppendLine(String.Format("{0}  : {1} ", My.Resources.Term_Email_Street, _UserData.Street))
      End If

      If (Not String.IsNullOrEmpty(_UserData.Postcode)) AndAlso (Not String.IsNullOrEmpty(_UserData.Town)) Then
        .AppendLine(String.Format("{0}    : {1} {2}", My.Resources.Term_Email_Town, _UserData.Postcode, _UserData.Town))
      End If

      .AppendLine()

      If Not String.IsNullOrEmpty(_UserData.Email) Then
        .AppendLine(String.Format("{0}  : {1}", My.Resources.Term_Email_Email, _UserData.Email))
      End If

      .AppendLine(String.Format("{0} : {1}", My.Resources.Term_Email_Country, _UserData.Country))
      .AppendLine()
      .AppendLine(String.Format("{0}: {1}", My.Resources.Term_Email_RequestCode, _UserData.RequestCode))
      .AppendLine()
      .AppendLine(String.Format("{0}: {1}", My.Resources.Term_Email_UserID, _UserData.GUID))
      .AppendLine(String.Format("{0}      : {1}", "OS", CommonData.OperatingSystem()))

    End With

    Return result.ToString()

  End Function

  ''' <summary>
  ''' Concatenates address, subject and body into one URL, e.g. "mailto:&lt;address&gt;" +
  ''' "?subject=&lt;subject&gt; &lt;program&gt;" + "&amp;body=..." gives
  ''' "mailto:&lt;address&gt;?subject=&lt;subject&gt; &lt;program&gt;&amp;body=...". The subject
  ''' must start with "?" and the body with "&amp;" for this to form a valid query.
  ''' </summary>
  Private Shared Function SendEmailWithRequestForRegistrationExtracted(_mailBody As String, _mailSubject As String, aMailApp As Process) As Boolean

    Try
      With aMailApp
        ' Set the ProcessStarInfo
        .StartInfo.FileName = String.Format("mailto:{0}{1}{2}", _TargetAdress, _mailSubject, _mailBody)
        ' A mailto: URL is not an executable, so only shell execution can resolve it to the
        ' registered mail handler; without it Start fails.
        .StartInfo.UseShellExecute = True
        .StartInfo.RedirectStandardOutput = False
        ' Start the Mail
        .Start()
        ' True means only that the mail client was launched, not that the user actually sent the
        ' mail.
        Return True
      End With
    Catch ex As ComponentModel.Win32Exception
      ' No application for mailto: the caller shows the no-client message.
      Throw
    Catch ex As Exception
      ' Any other start failure is reported as False instead of being thrown.
      Return False
    End Try

  End Function
  Private Shared Function InstalledOsCulture() As String
    ' InstalledUICulture is the language the OS was installed with, which can differ from the
    ' thread's CurrentUICulture written next to it.
    Return System.Globalization.CultureInfo.InstalledUICulture.ToString
  End Function

  ''' <summary>
  ''' Produces one of two shapes. Online, it is a mailto: query fragment starting with "&amp;body="
  ''' that uses STR_newLine (%0d%0a) as visible line breaks. Offline, it is plain text headed by a
  ''' "mailto:" line for the user to send by hand, with separators kept but no %0d%0a. The content
  ''' is the same in both: e-mail, optional name, request key, cultures, GUID, OS, agent status and
  ''' an optional newsletter line.
  ''' </summary>
  Private Shared Function BuildMailBody(_UserData As UserData, UserDataEx_ As UserDataEx, _SoftReg As IHDSoftReg, FlagEmailOnlineStatus As Boolean, FormatAsOfflineRequest As Boolean) As String

    If FormatAsOfflineRequest Then STR_newLine = String.Empty

    ' Set ProcessStartInfo to launch default MailAppplication
    Dim result As New StringBuilder

    With result

      If FormatAsOfflineRequest Then

        .AppendLine(String.Format("mailto: {0}", GlobalEnvironment.emailDalnonoSoftwareRegistration))
        .AppendLine(" ")

      End If

      If Not FormatAsOfflineRequest Then

        ' Online only: starts the body parameter of the query string that follows the ?subject=
        ' part.
        .Append("&body=")

      End If

      .AppendLine(My.Resources.Email_Body)
      .AppendLine(STR_newLine)
      .AppendLine(String.Format("{0}: {1} ", My.Resources.Term_Email_Email, _UserData.Email))
      .AppendLine(STR_newLine)

      If Not String.IsNullOrEmpty(_UserData.Lastname) Then

        .AppendLine(String.Format("{0}: {1} {2}", My.Resources.Term_Email_Name, _UserData.Firstname, _UserData.Lastname))
        .AppendLine(STR_newLine)

      End If
      .AppendLine(STR_newLine)
      .AppendLine(My.Resources.Email_DoNotChangeText)

      If Not FormatAsOfflineRequest Then

        .AppendLine(STR_newLine)
        .AppendLine(String.Format("{0}{0}", STR_line))
        .AppendLine(STR_newLine)

      Else

        .AppendLine(String.Format("{0}{0}", STR_line))

      End If

      ' Requestkey and GUID are trimmed so that stray whitespace does not end up in the codes.
      .AppendLine(String.Format("{0}: {1}", My.Resources.Term_Email_RequestCode, _SoftReg.Requestkey.Trim()))

      If Not FormatAsOfflineRequest Then

        .AppendLine(STR_newLine)

      End If

      ' Placeholders are out of order: {2} is the OS install culture, {3} is _UserData.Language
      ' and {4} is the thread's current UI culture.
      .AppendLine(String.Format("{0}: {1}  UI-Culture: {3} Current Culture: {4}  OS Culture: {2}   Info [{5}]",
                                My.Resources.Term_Email_Country,
                                _UserData.Country,
                                InstalledOsCulture(),
                                _UserData.Language,
                                Threading.Thread.CurrentThread.CurrentUICulture.Name,
                                _UserData.Marketing))

      If Not FormatAsOfflineRequest Then

        .AppendLine(STR_newLine)

      End If

      .AppendLine(String.Format("{0}: {1}", My.Resources.Term_Email_UserID, _UserData.GUID.Trim()))

      If Not FormatAsOfflineRequest Then

        .AppendLine(STR_newLine)

      End If
      .AppendLine(String.Format("{0}: {1}", "OS", CommonData.OperatingSystem()))

      If Not FormatAsOfflineRequest Then

        .AppendLine(STR_newLine)

      End If

      .AppendLine(String.Format("{0} Status Webservice: {1}",
                               String.Format("{0}", _GlobalEnvironment.Agent),
                               FlagEmailOnlineStatus))

      If Not FormatAsOfflineRequest Then

        .AppendLine(STR_newLine)

      End If

      If Not FormatAsOfflineRequest Then

        .AppendLine(STR_newLine)
        .AppendLine(String.Format("{0}{0}", STR_line))
        .AppendLine(STR_newLine)

      Else

        .AppendLine(String.Format("{0}{0}", STR_line))

      End If

      ' The newsletter choice is only written when the user changed it and that change has not yet
      ' been submitted. Marketing "1" and "0" select the yes or no text; any other value writes no
      ' text but still writes the separator.
      If UserDataEx_.UserHasChangedMarketingFlag Then

        If Not UserDataEx_.ChangedMarketingInfoWasSubmittedToDalnono Then

          Select Case _UserData.Marketing

            Case "1"
              .AppendLine(String.Format("{0}", My.Resources.Email_Yes_Newsletter))

            Case "0"
              .AppendLine(String.Format("{0}", My.Resources.Email_No_Newsletter))

          End Select


          If Not FormatAsOfflineRequest Then

            .AppendLine(STR_newLine)
            .AppendLine(String.Format("{0}{0}", STR_line))
            .AppendLine(STR_newLine)

          Else

            .AppendLine(String.Format("{0}{0}", STR_line))

          End If

        End If

      End If

    End With

    Return result.ToString()

  End Function
  ''' <summary>
  ''' Online path: builds the body, launches the mail client, and on success raises
  ''' OnUserInfoSubmittedViaEmail_ if a pending marketing change was included. A missing mail client
  ''' (Win32Exception) shows MsgNoEmailClient, and any other failure shows the exception message;
  ''' both set _Error. Offline path: formats the request as plain text and offers to save it.
  ''' </summary>
  Public Shared Sub SendEmailWithRequestForRegistration(_UserData As UserData,
                                                        UserDataEx_ As UserDataEx,
                                                        requestForProgramName As String,
                                                        _SoftReg As IHDSoftReg,
                                                        FlagEmailOnlineStatus As Boolean,
                                                        Optional NoEmailClient As Boolean = False,
                                                        Optional OfflineRequest As Boolean = False)

    Dim AnswerFromEmailDistributor = String.Empty
    _EmailWasSend = False

    ' Trailing mailsubject fpr Request for SoftwareRegistartion with requestforprogramname (Language dependet)
    Dim _mailSubject As String = String.Format("?subject={0} {1}", My.Resources.Email_Subject, requestForProgramName)

    If Not OfflineRequest Then

      ' E-mail online request

      Try

        Dim aMailBody As String = BuildMailBody(_UserData, UserDataEx_, _SoftReg, FlagEmailOnlineStatus, False)

        ' Send Mail

        Dim aMailApp As Process = New Process()

        ' Set _email
        _EmailWasSend = SendEmailWithRequestForRegistrationExtracted(aMailBody, _mailSubject, aMailApp)

        ' The submitted-via-e-mail event fires under the same two marketing conditions
        ' BuildMailBody uses to decide whether to include the newsletter line.
        If _EmailWasSend AndAlso Not _Error Then

          If UserDataEx_.UserHasChangedMarketingFlag Then

            If Not UserDataEx_.ChangedMarketingInfoWasSubmittedToDalnono Then

              ' The e-mail was successfully send
              _GlobalEnvironment.OnUserInfoSubmittedViaEmail_()

            End If

          End If

        Else

          _Error = True

        End If

      Catch Win32Exception As ComponentModel.Win32Exception

        ' Reached when SendEmailWithRequestForRegistrationExtracted rethrows the Win32Exception
        ' from a missing mailto handler.
        MsgNoEmailClient(requestForProgramName, BuildContentForTelephonRequest(_UserData), _UserData.RequestCode, _SoftReg)

        _Error = True

      Catch generalException As Exception

        MessageBox.Show(generalException.Message, String.Format(My.Resources.MsgCaption_ErrorWhileSendingEmailForRegRequest, requestForProgramName), MessageBoxButtons.OK, MessageBoxIcon.Error)

        _Error = True

      End Try

    Else

      ' Offline request

      If _Error Or OfflineRequest Then

        Dim mailbody = String.Empty

        ' Passes True so that the body is plain text with a "mailto:" header instead of URL
        ' fragments.
        TrySaveRegistrationRequestToFile(BuildMailBody(_UserData, UserDataEx_, _SoftReg, FlagEmailOnlineStatus, True))

      End If


    End If

  End Sub

  ''' <summary>
  ''' Empty or null bodies are ignored. Otherwise it shows frmDataTextRequest modally, and only if
  ''' it reports Saved does it show the saved path and pass that path to explorer.exe. A failure to
  ''' start Explorer is swallowed so that the save still counts as done.
  ''' </summary>
  Public Shared Sub TrySaveRegistrationRequestToFile(_mailBody As String)

    If Not String.IsNullOrEmpty(_mailBody) Then
      Dim frmRequest = New frmDataTextRequest(_mailBody)
      frmRequest.ShowDialog()
      If frmRequest.Saved Then
        MessageBox.Show(String.Format(My.Resources.Msg_OfflineRequestFileSaved, Environment.NewLine, frmRequest.FilePath), My.Resources.Msg_OfflineRegistrationRequestTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
        Try
          Process.Start("explorer.exe", frmRequest.FilePath)
        Catch ex As Exception
        End Try
      End If
    End If

  End Sub

  ''' <summary>
  ''' Sends a webservice-alert mail by building its own "mailto:address?subject=...&amp;body=..."
  ''' URL, without going through the shared helper. AnswerFromWebservice is appended to the body
  ''' after the program name and version.
  ''' </summary>
  Public Shared Sub Alert_Dalnono(ByVal AnswerFromWebservice As String, ByVal _ProgramName As String, ByVal _ProgramVersion As String)

    ' Trailing mailsubject for Alert Mail
    Dim _mailSubject As String = String.Format("?subject=Webservice Alert: {0} {1}", _ProgramName, _ProgramVersion)

    Dim _mailBody As String = String.Empty
    '
    Dim result As New StringBuilder
    result.Append("&body=")
    result.AppendLine(My.Resources.Email_TheAnswerCouldNotBeProcessed)
    result.AppendLine(STR_newLine)
    result.AppendLine(String.Format("{0} {1} {2}", _ProgramName, _ProgramVersion, AnswerFromWebservice))
    result.AppendLine(STR_newLine)
    '
    _mailBody = result.ToString

    Try

      ' Using disposes only the Process object after Start; the mail client it launched keeps
      ' running.
      Using eMailProcess As New Process()

        With eMailProcess
          ' Set the ProcessStarInfo
          .StartInfo.FileName = String.Format("mailto:{0}{1}{2}", _TargetAdress, _mailSubject, _mailBody)
          .StartInfo.UseShellExecute = True
          .StartInfo.RedirectStandardOutput = False
          ' Start the Mail
          .Start()
        End With

      End Using

    Catch Win32Exception As System.ComponentModel.Win32Exception
      ' A Win32Exception here means no handler for mailto: could be started.
      MessageBox.Show(My.Resources.CreatingEMailFailed, My.Resources.MsgBox_Caption, MessageBoxButtons.OK, MessageBoxIcon.Error)
    Catch generalException As Exception
      MessageBox.Show(generalException.Message, String.Format("{0} - Problem with sending an e-mail to Dalnono", _ProgramName), MessageBoxButtons.OK, MessageBoxIcon.Error)
    End Try

  End Sub

  ''' <summary>
  ''' Combines the failure text and the alternative-request question, separated by a blank line,
  ''' under a caption formatted with the program name.
  ''' </summary>
  Private Shared Sub MsgNoEmailClient(_ProgramName As String, _telephonRequest As String, _RequestCode As String, _softReg As IHDSoftReg)

    MessageBox.Show(String.Format("{0}{1}{2}{3}",
                                  My.Resources.CreatingEMailFailed,
                                  Environment.NewLine,
                                  Environment.NewLine,
                                  My.Resources.DoYouWantToAlternativelyRequest),
                                  String.Format(My.Resources.MsgBoxCaption_CreatingEMailFailed,
                                                _ProgramName), MessageBoxButtons.YesNo, MessageBoxIcon.Error)

  End Sub


#End Region

End Class
