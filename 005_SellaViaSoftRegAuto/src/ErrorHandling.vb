' Interprets the text returned by the registration web service as soon as an instance is
' constructed. EvaluateAnswer sorts the answer by the substrings it contains and picks a handler:
' a serial answer is parsed as XML, and each error kind becomes a localized message, is logged,
' and for expiry also triggers an alert e-mail through EmailHandling.Alert_Dalnono. Success is
' True only when the parsed serial passes ValidatingRegEx.TestAnswerKey. VersionIsNotActiv is only
' set by Evaluate_chooseProgram. Callers read Result, Success and VersionIsNotActiv after
' construction.
Imports System.Reflection.Emit
Imports System.Text
Imports System.Xml

Public Class ErrorHandling

#Region " Declaration "

  ''' <summary>
  ''' Starts False and is only set True by Evaluate_XML_Serial; Result upper-cases its text when
  ''' this is True.
  ''' </summary>
  Private _success As Boolean
  Private _result As String
  Private _log As Logging = Logging.GetInstance
  Private _EmailAddressDalnono As String = GlobalEnvironment.emailDalnonoSoftwareRegistration
  Private _ThisProgram As String = String.Empty

  ''' <summary>
  ''' Set True only when a chooseProgram answer contains isExpired, isNotValid and chooseProgram
  ''' together.
  ''' </summary>
  Private _VersionIsNotActiv As Boolean

#End Region

#Region " CTOR "

  ''' <summary>
  ''' _ThisProgram must be set before EvaluateAnswer runs, because several messages embed it, and
  ''' _success is reset before evaluation can set it.
  ''' </summary>
  Public Sub New(_AnswerFromWebservice As String, _ProgramName As String, _ProgramVersion As String)
    _ThisProgram = String.Format("{0} {1}", _ProgramName, _ProgramVersion)
    _success = False
    _result = EvaluateAnswer(_AnswerFromWebservice, _ProgramName, _ProgramVersion)
  End Sub

#End Region

#Region " Functions "

  ''' <summary>
  ''' Takes the serial XML's inner markup and strips the request-tag wrapper and its lead-in text,
  ''' leaving the suggested program. For example, "&lt;request&gt;Program is not valid Please select
  ''' X 3&lt;/request&gt;" becomes "X 3", which then fills ReplacedByNewVersion_1.
  ''' </summary>
  Private Function EvaluateAnswer_ReplacedByNewVersion(ByVal _AnswerFromWebservice As String) As String

    Log_Error_fromEvaluation(_AnswerFromWebservice)

    Dim XMLDocumentSerial = Replace(Replace(Evaluate_XML_Serial(_AnswerFromWebservice), "<request>Program is not valid Please select ", String.Empty), "</request>", String.Empty)
    Dim result As String = String.Format("{0}{1}{2}{3}{4}{5}", My.Resources.ReplacedByNewVersion_0, Environment.NewLine, Environment.NewLine, String.Format(My.Resources.ReplacedByNewVersion_1, XMLDocumentSerial), Environment.NewLine, My.Resources.ReplacedByNewVersion_2)
    Return result

  End Function
  Private Function EvaluateAnswer_NoVaildeVersionFound(ByVal _AnswerFromWebservice As String) As String

    Log_Error_fromEvaluation(_AnswerFromWebservice)

    Dim result As String
    ' "isNoProgram" answers get the not-approved message with program and contact address; every
    ' other answer routed here gets the generic no-valid-version text.
    If _AnswerFromWebservice.Contains("isNoProgram") Then
      result = String.Format(My.Resources.Msg_VersionIsNoApproved, Environment.NewLine, _ThisProgram, _EmailAddressDalnono)
    Else
      result = String.Format("{0}{1}{2}{3}{4}{5}", My.Resources.ReplacedByNewVersion_0, Environment.NewLine, Environment.NewLine, My.Resources.NoValideVersionFound_0, Environment.NewLine, My.Resources.NoValideVersionFound_1)
    End If
    Return result

  End Function
  Private Function EvaluateAnswer_UnexpectedError(_AnswerFromWebservice As String) As String
    Log_Error_fromEvaluation(_AnswerFromWebservice)
    ' The raw answer is appended at the end of the message so the user can pass it on.
    Return String.Format("{0}{1}{2}{3}{4}{5}{6}", My.Resources.UnexpectedError_0, Environment.NewLine, Environment.NewLine, String.Format(My.Resources.UnexpectedError_1, _EmailAddressDalnono), Environment.NewLine, Environment.NewLine, _AnswerFromWebservice)
  End Function
  Private Function EvaluateAnswer_SuccessExtracted(_AnswerFromWebservice As String) As String
    _log.WriteLogEntry("Success <Serial>", Logging.LogEntryType.Info_, "")
    Return Evaluate_XML_Serial(_AnswerFromWebservice)
  End Function

  Private Function EvaluateAnswer_IsExpired(_AnswerFromWebservice As String, _ProgramName As String, _ProgramVersion As String) As String

    Log_Error_fromEvaluation(_AnswerFromWebservice)

    ' The literal "IsExpired" is sent in place of the full answer text.
    EmailHandling.Alert_Dalnono("IsExpired", _ProgramName, _ProgramVersion)

    _log.WriteLogEntry("IsExpired - Wrote alert email to dalnono", Logging.LogEntryType.Error_, "")

    Return String.Format("{0}{1}{2}", My.Resources.ReplacedByNewVersion_0, Environment.NewLine, My.Resources.Msg_PLeaseInformUsWithEmail)

  End Function
  ''' <summary>
  ''' An empty or null answer, or one with neither "&lt;serial&gt;" nor "&lt;error&gt;", gives an
  ''' empty result with Success False. A "&lt;serial&gt;" match takes priority, and among the error
  ''' kinds the first matching substring wins. For example, an answer containing both
  ''' "chooseProgram" and "isExpired" goes to Evaluate_chooseProgram.
  ''' </summary>
  Private Function EvaluateAnswer(_AnswerFromWebservice As String, _ProgramName As String, _ProgramVersion As String) As String

    If Not String.IsNullOrEmpty(_AnswerFromWebservice) Then
      ' Contains(...).ToString() gives "True" or "False", which VB converts back to Boolean, so
      ' each test is simply the case-sensitive Contains result.
      If _AnswerFromWebservice.Contains("<serial>").ToString() Then
        ' Malformed XML makes LoadXml throw, and nothing on this path catches it, so the exception
        ' leaves the constructor.
        Return EvaluateAnswer_SuccessExtracted(_AnswerFromWebservice)
      ElseIf (_AnswerFromWebservice.Contains("<error>").ToString().ToLower()) Then

        If _AnswerFromWebservice.Contains("program Not In db").ToString Then
          Log_Error_fromEvaluation(_AnswerFromWebservice)
          Return String.Format("{0}{1}{2}{3}", My.Resources.Msg_Error_ProgramNotInDB_0, Environment.NewLine, Environment.NewLine, My.Resources.Msg_Error_ProgramNotInDB_1)
        ElseIf _AnswerFromWebservice.Contains("chooseProgram").ToString Then
          Return Evaluate_chooseProgram(_AnswerFromWebservice)
        ElseIf _AnswerFromWebservice.Contains("isExpired").ToString Then
          Return EvaluateAnswer_IsExpired(_AnswerFromWebservice, _ProgramName, _ProgramVersion)
        ElseIf _AnswerFromWebservice.Contains("Program Is Not valid").ToString Then
          Return EvaluateAnswer_NoVaildeVersionFound(_AnswerFromWebservice)
        ElseIf _AnswerFromWebservice.Contains("Program Is Not valid Please").ToString Then
          Return EvaluateAnswer_ReplacedByNewVersion(_AnswerFromWebservice)
        ElseIf _AnswerFromWebservice.Contains("isNoProgram").ToString Then
          Return EvaluateAnswer_NoVaildeVersionFound(_AnswerFromWebservice)
        Else
          Return EvaluateAnswer_UnexpectedError(_AnswerFromWebservice)
        End If
      End If
      ' Answers that contain neither tag reach here.
      Return String.Empty
    End If

    Return String.Empty

  End Function

  Private Sub Log_Error_fromEvaluation(_AnswerWebService As String)
    _log.WriteLogEntry(String.Format("Error evaluating answer from webservice: {0}", _AnswerWebService), Logging.LogEntryType.Error_, "")
  End Sub

#End Region

#Region " Properties "

  ''' <summary>
  ''' When the serial was accepted, the returned text is the upper-cased serial markup; otherwise it
  ''' is the message or empty string that was stored.
  ''' </summary>
  Public ReadOnly Property Result As String
    Get
      Select Case _success
        Case False
          Return _result
        Case True
          Return _result.ToUpper()
        Case Else
          Return String.Empty
      End Select
    End Get
  End Property

  Public ReadOnly Property Success As Boolean
    Get
      Return _success
    End Get
  End Property

#End Region

#Region " Functions "

  Private Function Evaluate_XML_Serial(ByVal Text As String) As String
    '
    ' <?xml version="1.0" encoding="utf-8"?>
    ' <SerialContainer>
    ' <serial>BIGSAG268</serial>
    ' <request>BIG6HUHX00000001SAG268</request>
    ' </SerialContainer>
    '
    Dim xMLDocumentSerial As New XmlDocument
    Dim result As String

    ' Clearing the resolver stops LoadXml from fetching external DTDs or entities named in the
    ' answer.
    xMLDocumentSerial.XmlResolver = Nothing
    xMLDocumentSerial.LoadXml(Text)
    ' InnerXml of the root keeps the child tags. For the sample above, the result is both the
    ' serial and request elements with their markup, not just the serial value.
    result = xMLDocumentSerial.DocumentElement.InnerXml

    ' _success is only ever raised, never lowered, here; the result is returned and logged whether
    ' or not the key test passes.
    If ValidatingRegEx.TestAnswerKey(result) Then
      _success = True
    End If

    _log.WriteLogEntry(String.Format("Processing Evaluate_XML_Serial: {0}", result), Logging.LogEntryType.Info_, "")

    Return result

  End Function

  ''' <summary>
  ''' InnerText concatenates the text of every node under the root, so the marker words and the
  ''' version text run together, e.g. "isNotValidchooseProgramFoo 2" becomes "Foo 2" once the
  ''' markers are removed. Load or processing failures are logged and give an empty string.
  ''' </summary>
  Private Function Evaluate_chooseProgram(ByVal XML_Text_ As String) As String

    If Not String.IsNullOrEmpty(XML_Text_) Then

      Dim xMLPage As New XmlDocument
      xMLPage.XmlResolver = Nothing

      Try
        xMLPage.LoadXml(XML_Text_)
      Catch ex As Exception
        _log.WriteLogEntry(String.Format("Evaluate_chooseProgram [X1] {0}{1}{2}", ex.Message, Environment.NewLine, XML_Text_), Logging.LogEntryType.Exception_, "")
        Return String.Empty
      End Try

      Dim stringDocument As String = xMLPage.DocumentElement.InnerText
      Dim VersionInDb = String.Empty

      Try
        If Not String.IsNullOrEmpty(stringDocument) Then

          ' The three-marker case is checked first, since its text also satisfies the two-marker
          ' tests below. This branch returns directly after setting _VersionIsNotActiv.
          If stringDocument.Contains("isExpired") AndAlso stringDocument.Contains("isNotValid") AndAlso stringDocument.Contains("chooseProgram") Then
            ' Replace only removes the markers when they appear in exactly this adjacent order;
            ' otherwise they stay in VersionInDb.
            VersionInDb = Replace(stringDocument, "isExpiredisNotValidchooseProgram", String.Empty)
            _log.WriteLogEntry("Evaluate_chooseProgram [1] <isExpired> <isNotValid> <chooseProgram>", Logging.LogEntryType.Error_, "")
            _VersionIsNotActiv = True
            Return String.Format(My.Resources.Msg_ReplacedByOtherVersion, _
                                                     Environment.NewLine, _
                                                     _ThisProgram, _
                                                     VersionInDb, _
                                                     _EmailAddressDalnono)
          ElseIf stringDocument.Contains("isNotValid") AndAlso stringDocument.Contains("chooseProgram") Then
            VersionInDb = Replace(stringDocument, "isNotValidchooseProgram", String.Empty)
            _log.WriteLogEntry("Evaluate_chooseProgram [2] <isNotValid> <chooseProgram>", Logging.LogEntryType.Error_, "")
          ElseIf stringDocument.Contains("isExpired") AndAlso stringDocument.Contains("chooseProgram") Then
            VersionInDb = Replace(stringDocument, "isExpiredchooseProgram", String.Empty)
            _log.WriteLogEntry("Evaluate_chooseProgram [3] <isExpired> <chooseProgram>", Logging.LogEntryType.Error_, "")
          Else
            _log.WriteLogEntry(String.Format("Evaluate_chooseProgram [4] {0} ", stringDocument), Logging.LogEntryType.Error_, "")
          End If

        End If

      Catch ex As Exception
        _log.WriteLogEntry(String.Format("Evaluate_chooseProgram [X2] {0}{1}{2}", ex.Message, Environment.NewLine, XML_Text_), Logging.LogEntryType.Exception_, "")
        Return String.Empty
      End Try

      ' The two-marker and unmatched cases arrive here and get the replaced-by-other-version
      ' message with whatever VersionInDb holds, possibly empty.
      Select Case _VersionIsNotActiv
        Case False
          Return String.Format(My.Resources.Msg_ReplacedByOtherVersion, _
                                                     Environment.NewLine, _
                                                     _ThisProgram, _
                                                     VersionInDb, _
                                                     _EmailAddressDalnono)
        Case True
          Return String.Format(My.Resources.Msg_VersionIsNoApproved, Environment.NewLine, _ThisProgram, _EmailAddressDalnono)
      End Select

    Else

      Return String.Empty

    End If

    Return String.Empty

  End Function

  Public ReadOnly Property VersionIsNotActiv As Boolean
    Get
      Return _VersionIsNotActiv
    End Get
  End Property

#End Region

End Class
