/*
 * Turns the raw text answer of the registration web service into either a serial key or a message
 * for the user, chosen by which marker substrings the answer contains. The constructor runs the
 * whole evaluation once, so Result, Success and VersionIsNotActiv only read state fixed at
 * construction. EvaluateAnswer sends each case to one helper; the error helpers log the raw answer
 * and build their message from localized resource strings, the program name and version, and the
 * registration e-mail address. Success becomes true only when a serial taken out by
 * Evaluate_XML_Serial passes ValidatingRegEx.TestAnswerKey.
 */
#region Using Directives

using System;
using System.Xml;
using SellaVia.SoftReg.Auto.Class;
using Microsoft.VisualBasic;
using SellaVia.SoftReg.Auto.Properties;

#endregion // Using Directives

namespace SellaVia.SoftReg.Auto.Class
{
  public class ErrorHandling
  {
        /// <summary>
        /// Set only by Evaluate_XML_Serial when the extracted key validates; Result uppercases the
        /// text only while this is true.
        /// </summary>
        private bool _success = false;
        private string _result = string.Empty;
        /// <summary>
        /// Read from the static GlobalEnvironment field when the instance is created, so a later
        /// assignment to that field does not reach an existing instance.
        /// </summary>
        private string _EmailAddressDalnono = GlobalEnvironment.emailDalnonoSoftwareRegistration;
        private Logging _log = Logging.GetInstance();
        private string _ThisProgram = string.Empty;
        /// <summary>
        /// Set only in the chooseProgram case where the answer carries the expired, not-valid and
        /// choose-program flags together.
        /// </summary>
        private bool _VersionIsNotActiv = false;
        private bool IsUITest = false;  //CHANGE=7061

    public ErrorHandling(string _AnswerFromWebservice, string _ProgramName, string _ProgramVersion)
    {
      // Name and version are joined with one space, e.g. "Tool" and "2.1" give "Tool 2.1", which
      // fills the program placeholder of the chooseProgram and not-approved messages.
      _ThisProgram = _ProgramName + " " + _ProgramVersion;
      _success = false;
      // All evaluation happens here; a malformed serial answer makes XmlDocument.LoadXml throw an
      // XmlException out of the constructor, because Evaluate_XML_Serial does not catch it.
      _result = EvaluateAnswer(_AnswerFromWebservice, _ProgramName, _ProgramVersion);
    }

    #region Einzelmeldungen

    /// <summary>
    /// Takes the root element's inner XML, removes the leading request text and the closing request
    /// tag with case-sensitive replaces, and puts what remains into placeholder 0 of
    /// ReplacedByNewVersion_1.
    /// </summary>
    private string EvaluateAnswer_ReplacedByNewVersion(string _AnswerFromWebservice)
    {
      Log_Error_fromEvaluation(_AnswerFromWebservice);

      string _str = Strings.Replace(
        Strings.Replace(Evaluate_XML_Serial(_AnswerFromWebservice), "<request>Program is not valid Please select ", string.Empty, 1, -1,
          Constants.vbBinaryCompare), "</request>", string.Empty, 1, -1, Constants.vbBinaryCompare);

      string _strMessage =
        Properties.Resources.ReplacedByNewVersion_0 + Environment.NewLine + Environment.NewLine +
        string.Format(Properties.Resources.ReplacedByNewVersion_1, _str) + Environment.NewLine +
        Properties.Resources.ReplacedByNewVersion_2;

      return _strMessage;
    }

    private string EvaluateAnswer_NoVaildeVersionFound(string _AnswerFromWebservice)
    {
      Log_Error_fromEvaluation(_AnswerFromWebservice);

      // An answer that also carries isNoProgram gets the not-approved message, with line break,
      // program name and e-mail address as placeholders 0 to 2, instead of the general
      // no-valid-version text.
      if (_AnswerFromWebservice.Contains("isNoProgram"))
      {
        //CHANGE=8877
        return string.Format(Properties.Resources.Msg_VersionIsNoApproved, Environment.NewLine, _ThisProgram, _EmailAddressDalnono);
      }

      //CHANGE=7358
      string _strMessage =
        Properties.Resources.ReplacedByNewVersion_0 + Environment.NewLine + Environment.NewLine +
        Properties.Resources.NoValideVersionFound_0 + Environment.NewLine +
        Properties.Resources.NoValideVersionFound_1;
      return _strMessage;
    }

    /// <summary>
    /// Used for error answers with no known marker; the raw answer is appended under the message,
    /// so the service's own wording is shown as well.
    /// </summary>
    private string EvaluateAnswer_UnexpectedError(string _AnswerFromWebservice)
    {
      Log_Error_fromEvaluation(_AnswerFromWebservice);

      //CHANGE=7358
      string _strMessage =
        Properties.Resources.UnexpectedError_0 + Environment.NewLine + Environment.NewLine +
        string.Format(Properties.Resources.UnexpectedError_1, _EmailAddressDalnono) + Environment.NewLine + Environment.NewLine +
        _AnswerFromWebservice;
      return _strMessage;
    }

    /// <summary>
    /// Logs success before validation; Success can still end up false if the extracted key fails
    /// TestAnswerKey.
    /// </summary>
    private string EvaluateAnswer_SuccessExtracted(string _AnswerFromWebservice)
    {

      _log.WriteLogEntry("Success <Serial>", Logging.LogEntryType.Info_, string.Empty);

      return this.Evaluate_XML_Serial(_AnswerFromWebservice);
    }

    /// <summary>
    /// Besides logging, sends an alert through EmailHandling with the program name and version
    /// before returning the message that asks the user to write an e-mail.
    /// </summary>
    private string EvaluateAnswer_IsExpired(string _AnswerFromWebservice, string _ProgramName, string _ProgramVersion)
    {
      Log_Error_fromEvaluation(_AnswerFromWebservice);
      EmailHandling.Alert_Dalnono("IsExpired", _ProgramName, _ProgramVersion); //CHANGE=7019
      _log.WriteLogEntry("IsExpired - Wrote alert email to dalnono", Logging.LogEntryType.Error_, string.Empty);

      //CHANGE=7358
      string _strMessage =
        Properties.Resources.ReplacedByNewVersion_0 + Environment.NewLine +
        Resources.Msg_PLeaseInformUsWithEmail;          //CHANGE=7017
      return _strMessage;                               
    }
    #endregion // Einzelmeldungen

    /// <summary>
    /// Checks run in a fixed order and the first match wins: a &lt;serial&gt; tag beats any
    /// &lt;error&gt; tag, and error answers are tested for not-in-db, chooseProgram, isExpired,
    /// not-valid and isNoProgram in that sequence, so an answer holding both chooseProgram and
    /// isExpired goes to Evaluate_chooseProgram. Every test is a case-sensitive ordinal Contains.
    /// </summary>
    private string EvaluateAnswer(string _AnswerFromWebservice, string _ProgramName, string _ProgramVersion)
    {
      if (string.IsNullOrEmpty(_AnswerFromWebservice) == false)
      {
        // The Contains result is turned into text and parsed back by Convert.ToBoolean, which
        // gives the same value; Convert.ToBoolean accepts "true" in any letter case, so the
        // lowered text in the <error> test parses the same way.
        if (true == Convert.ToBoolean(_AnswerFromWebservice.Contains("<serial>").ToString()))
        {
          return this.EvaluateAnswer_SuccessExtracted(_AnswerFromWebservice);
        }
        else if (true == Convert.ToBoolean(_AnswerFromWebservice.Contains("<error>").ToString().ToLower()))
        {
          if (true == Convert.ToBoolean(_AnswerFromWebservice.Contains("program Not In db").ToString()))
          {
            // This case logs here because it builds its message inline instead of through a
            // helper.
            this.Log_Error_fromEvaluation(_AnswerFromWebservice);
            return Properties.Resources.Msg_Error_ProgramNotInDB_0 + Environment.NewLine + 
              Environment.NewLine + Properties.Resources.Msg_Error_ProgramNotInDB_1;
          }
          else if (true == Convert.ToBoolean(_AnswerFromWebservice.Contains("chooseProgram").ToString()))
          {
            return this.Evaluate_chooseProgram(_AnswerFromWebservice);
          }
          else if (true == Convert.ToBoolean(_AnswerFromWebservice.Contains("isExpired").ToString()))
          {

            return this.EvaluateAnswer_IsExpired(_AnswerFromWebservice, _ProgramName, _ProgramVersion);
          }

          // CHANGE=7384
          else if (true == Convert.ToBoolean(_AnswerFromWebservice.Contains("Program Is Not valid").ToString()))
          {
            return this.EvaluateAnswer_NoVaildeVersionFound(_AnswerFromWebservice);
          }

          else if (true == Convert.ToBoolean(_AnswerFromWebservice.Contains("Program Is Not valid Please").ToString()))
          {
            return this.EvaluateAnswer_ReplacedByNewVersion(_AnswerFromWebservice);
          }

          else if (true == Convert.ToBoolean(_AnswerFromWebservice.Contains("isNoProgram").ToString()))
          {
            return EvaluateAnswer_NoVaildeVersionFound(_AnswerFromWebservice);
          }

          else
          {
            return this.EvaluateAnswer_UnexpectedError(_AnswerFromWebservice);
          }
        }


      }
      else
      {
        // A null or empty answer gives an empty Result with Success false, without logging.
        return string.Empty;
      }

      // A non-empty answer with neither a <serial> nor an <error> tag ends here, leaving Result
      // empty and Success false.
      return string.Empty;
    }

  
    private void Log_Error_fromEvaluation(string _AnswerWebService)
    {
      _log.WriteLogEntry("Error evaluating answer from webservice: " + _AnswerWebService, Logging.LogEntryType.Error_, string.Empty);
    }

    /// <summary>
    /// Example: a validated key "ab12-cd" is returned as "AB12-CD"; messages and unvalidated text
    /// come back unchanged.
    /// </summary>
    public string Result
    {
      get
      {
        if (_success == true)
        {
          return _result.ToUpper();
        }
        else
        {
          return _result;
        }
      }
    }

    public bool Success
    {
      get
      {
        return this._success;
      }
    }

    /// <summary>
    /// Returns the root element's inner XML, so "&lt;serial&gt;ab12&lt;/serial&gt;" gives "ab12",
    /// and any markup nested inside the root stays in the text. The key is logged whether or not it
    /// validates.
    /// </summary>
    private string Evaluate_XML_Serial(string Text)
    {
      System.Xml.XmlDocument xm = new System.Xml.XmlDocument();
      xm.LoadXml(Text);
      string _result_ = xm.DocumentElement.InnerXml;

      if (true == ValidatingRegEx.TestAnswerKey(_result_))
        _success = true;

      _log.WriteLogEntry("Processing Evaluate_XML_Serial: " + _result_, Logging.LogEntryType.Info_, string.Empty);   

      return _result_;
    }

    //CHANGE=7384
    private string Evaluate_chooseProgram(string XML_Text_)
    {
      // Parse failures and exceptions while matching are logged together with the raw text and
      // give an empty message instead of throwing.
      if (string.IsNullOrEmpty(XML_Text_) == false)
      {

        System.Xml.XmlDocument xm = new System.Xml.XmlDocument();
        try
        {
          xm.LoadXml(XML_Text_);
        }
        catch (Exception ex)
        {
          _log.WriteLogEntry("Evaluate_chooseProgram [X1] " + ex.Message + Environment.NewLine + XML_Text_ , Logging.LogEntryType.Exception_ , string.Empty );
          return string.Empty;
        }

        // InnerText joins the text of all descendant nodes, so flags appearing in order as text
        // yield one run such as "isExpiredisNotValidchooseProgram"; the Replace calls below remove
        // that exact run, and whatever text is left becomes _XMLText2.
        string _XMLText = xm.DocumentElement.InnerText;
        string _XMLText2 = string.Empty;
        try
        {
          if (string.IsNullOrEmpty(_XMLText) == false)
          {
            // The three-flag test comes first because the two-flag tests below would also match
            // such an answer.
            if (true == _XMLText.Contains("isExpired") && true == _XMLText.Contains("isNotValid") && true == _XMLText.Contains("chooseProgram"))
            {
              _XMLText2 = Strings.Replace(_XMLText, "isExpiredisNotValidchooseProgram", string.Empty, 1, -1, Constants.vbBinaryCompare);
              _log.WriteLogEntry("Evaluate_chooseProgram [1] <isExpired> <isNotValid> <chooseProgram>", Logging.LogEntryType.Error_, string.Empty);
              _VersionIsNotActiv = true;
              // A string[] binds directly to the params object[] parameter through array
              // covariance, so its four items fill placeholders 0 to 3: line break, program name,
              // remaining text and e-mail address.
              return string.Format(Properties.Resources.Msg_ReplacedByOtherVersion, new string[] { Environment.NewLine, _ThisProgram, _XMLText2, _EmailAddressDalnono });
            }
            else if (true == _XMLText.Contains("isNotValid") && true == _XMLText.Contains("chooseProgram"))
            {
              _XMLText2 = Strings.Replace(_XMLText, "isNotValidchooseProgram", string.Empty, 1, -1, Constants.vbBinaryCompare);
              _log.WriteLogEntry("Evaluate_chooseProgram [2] <isNotValid> <chooseProgram>", Logging.LogEntryType.Error_, string.Empty);
            }
            else if (true == _XMLText.Contains("isExpired") && true == _XMLText.Contains("chooseProgram"))
            {
              _XMLText2 = Strings.Replace(_XMLText, "isExpiredchooseProgram", string.Empty, 1, -1, Constants.vbBinaryCompare);
              _log.WriteLogEntry("Evaluate_chooseProgram [3] <isExpired> <chooseProgram>", Logging.LogEntryType.Error_, string.Empty);
            }
            else
            {
              // No flag combination matched; _XMLText2 stays empty, so the message below is built
              // with an empty third placeholder.
              _log.WriteLogEntry( string.Format( "Evaluate_chooseProgram [4] {0} ", _XMLText ) , Logging.LogEntryType.Error_, string.Empty);
            }
          }
        }
        catch (Exception ex)
        {
          _log.WriteLogEntry("Evaluate_chooseProgram [X2] " + ex.Message + Environment.NewLine + XML_Text_, Logging.LogEntryType.Exception_, string.Empty);
          return string.Empty;
        }
        // Cases 2, 3 and 4 reach this point with _VersionIsNotActiv still false and get the
        // replaced-by-other-version message.
        if (_VersionIsNotActiv == false)
        {
          return string.Format(Properties.Resources.Msg_ReplacedByOtherVersion, new string[] { Environment.NewLine, _ThisProgram, _XMLText2, _EmailAddressDalnono });
        }
        else
        {
          //CHANGE=8877
          return string.Format(Properties.Resources.Msg_VersionIsNoApproved, Environment.NewLine , _ThisProgram, _EmailAddressDalnono);
        }
      }
      else
      {
        return string.Empty;
      }
    }
    
    /// <summary>
    /// True only after the three-flag chooseProgram case; read it after construction.
    /// </summary>
    public bool VersionIsNotActiv
    {
      get
      {
        return this._VersionIsNotActiv;
      }
    }

  }
}
