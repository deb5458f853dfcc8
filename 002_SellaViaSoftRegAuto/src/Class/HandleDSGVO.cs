/*
 * Keeps one shared DSGVO_Data consent record and stores it, along with a web link list, as XML
 * files in a vendor folder under the common application data directory. GetInstance creates the
 * shared object under a mutex; Read_DSGVO_Data loads the consent file or falls back to defaults,
 * and Write_DSGVO_Data saves it. IsRegistrationAllowed checks the registration consent flag and
 * shows a stop message when that consent is missing. Errors are logged or shown in a message box
 * instead of being thrown.
 */
using System;
using System.IO;
using SellaVia.SoftReg.Auto.Class;
using System.Threading;
using System.Windows;
using System.Diagnostics;


namespace SellaVia.SoftReg.Auto.Class
{
  // Singleton
  public class HandleDSGVO
  {
    private static HandleDSGVO _instance;
    /// <summary>
    /// Created with the instance; Read_DSGVO_Data replaces it with the record read from the file.
    /// </summary>
    private DSGVO_Data _dataDSGVO = new DSGVO_Data();
    /// <summary>
    /// Hold the last built paths; the getters rebuild and overwrite them on each call.
    /// </summary>
    private static string _FileName_DataDSGVO;
    private static string _FileName_WebLinkData;
    Logging _log = Logging.GetInstance();
    static private string _messageBoxTitleDSGVO = "DALNONO Software Registration DSGVO";


    public DSGVO_Data DataDSGVO
    {
      get { return _dataDSGVO; }
      set { _dataDSGVO = value; }
    }

    /// <summary>
    /// Same guarded lazy creation as GlobalEnvironment.GetInstance, using the _mutex field declared
    /// at the end of the class.
    /// </summary>
    public static HandleDSGVO GetInstance()
    {
      _mutex.WaitOne();
      try
      {
        if (_instance == null)
        {
          _instance = new HandleDSGVO(); // Konstruktor aufrufen
        }
      }
      finally
      {
        _mutex.ReleaseMutex(); // Auf jeden Fall den Thread wieder freigeben!
      }
      return _instance;
    }

    /// <summary>
    /// Returns true when there is no consent record, and false, after showing the stop message,
    /// only when IsConsentRegistration is false; a record filled by DSGVO_Data_AssignDefaultValues
    /// therefore blocks registration until consent is set.
    /// </summary>
    public static bool IsRegistrationAllowed()
    {
      if (GetInstance().DataDSGVO != null)
      {
        if (GetInstance().DataDSGVO.IsConsentRegistration == false)
        {
          Msg_NoRegistrationWithoutConsent();
          return false;
        }
      }

      return true;
    }

    public static void Msg_NoRegistrationWithoutConsent()
    {
      MessageDisplay.Show(string.Format(Properties.Resources.Msg_NoRegistrationWithoutConsent, Environment.NewLine), Properties.Resources.MsgBox_Caption, MessageBoxButton.OK, MessageBoxImage.Stop, MessageBoxResult.None);
    }

    /// <summary>
    /// Because the folder is created here, every file-name getter also makes sure the directory
    /// exists.
    /// </summary>
    private static string GetPathForDirectoryAllUsers()
    {
      string _Path_ = Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData).Trim();
      _Path_ = Path.Combine(_Path_, "Dalnono");
      if (!Directory.Exists(_Path_))
      {
        Directory.CreateDirectory(_Path_);
      }
      return _Path_;
    }

    public static string GetFileName_DataDSGVO()
    {
      _FileName_DataDSGVO = Path.Combine(GetPathForDirectoryAllUsers(), "DSGVO.xml");
      return _FileName_DataDSGVO;
    }

    public static string GetFilename_WebLinkList()
    {
      _FileName_WebLinkData = Path.Combine(GetPathForDirectoryAllUsers(), "WebLinkList.xml");
      return _FileName_WebLinkData;
    }

    /// <summary>
    /// Returns false with no message when there is no data, and false with a stop message box when
    /// serialization throws.
    /// </summary>
    public bool Write_DSGVO_Data()
    {
      if (DataDSGVO != null)
      {
        try
        {
          HandleUserData.XMLSerialize(DataDSGVO, GetFileName_DataDSGVO(), _log);
          return true;
        }
        catch (Exception ex)
        {
          MessageDisplay.Show("Write_DSGVO_Data" + Environment.NewLine + Environment.NewLine + ex.Message, _messageBoxTitleDSGVO, MessageBoxButton.OK, MessageBoxImage.Stop, MessageBoxResult.None);
          return false;
        }
      }
      else
      {
        return false;
      }
    }

    public static bool Write_WebLink_Data(WebLinkData DataWebLinks)
    {
      if (DataWebLinks != null)
      {
        try
        {
          // Passes null where Write_DSGVO_Data passes its logger.
          HandleUserData.XMLSerialize(DataWebLinks, GetFilename_WebLinkList(), null);
          return true;
        }
        catch (Exception ex)
        {
          MessageDisplay.Show("Write_WebLink_Data" + Environment.NewLine + Environment.NewLine + ex.Message, _messageBoxTitleDSGVO, MessageBoxButton.OK, MessageBoxImage.Stop, MessageBoxResult.None);
          return false;
        }
      }
      else
      {
        return false;
      }
    }

    /// <summary>
    /// Always returns an object: a missing file, a null deserialization result or an exception
    /// gives a new empty WebLinkData, and an exception also breaks into an attached debugger.
    /// </summary>
    public static WebLinkData Read_WebLink_Data()
    {
      WebLinkData _DataWebLink_ = new WebLinkData();
      if (File.Exists(GetFilename_WebLinkList()))
      {
        try
        {
          bool _DidFail;
          _DataWebLink_ = (WebLinkData)HandleUserData.XMLDeSerialize<WebLinkData>(GetFilename_WebLinkList(), out _DidFail);
          if (_DataWebLink_ == null) _DataWebLink_ = new WebLinkData();
        }
        catch (Exception ex)
        {
          Logging.GetInstance().WriteLogEntry("Try to read existing file WebLinkList.xml " + ex.Message, Logging.LogEntryType.Exception_, string.Empty);
          if (Debugger.IsAttached) Debugger.Break();
        }
      }

      return _DataWebLink_;
    }

    /// <summary>
    /// Three outcomes: a readable file replaces DataDSGVO; a file that XMLDeSerialize reports as
    /// failed is deleted and written again with defaults; a missing file only gets defaults in
    /// memory, with nothing written. An exception outside the inner try also assigns defaults.
    /// </summary>
    public void Read_DSGVO_Data()
    {
      try
      {
        _log.WriteLogEntry("Read_DSGVO_Data Check for DSGVO.xml exist", Logging.LogEntryType.Info_, string.Empty);
        if (File.Exists(GetFileName_DataDSGVO()))
        {
          try
          {
            _log.WriteLogEntry("Try to deserialize existing file DSGVO.xml", Logging.LogEntryType.Info_, string.Empty);
            bool _DidFail = false;
            DataDSGVO = (DSGVO_Data)HandleUserData.XMLDeSerialize<DSGVO_Data>(GetFileName_DataDSGVO(), out _DidFail);

            //Error May 2018
            if (_DidFail == true)
            {
              _log.WriteLogEntry("File DSGVO.xml deleting. Try to create a new one.", Logging.LogEntryType.Info_, string.Empty);
              File.Delete(GetFileName_DataDSGVO());
              // Replaces whatever the failed read assigned, so the defaults go onto a new object.
              _dataDSGVO = new DSGVO_Data();
              DSGVO_Data_AssignDefaultValues();
              if (Write_DSGVO_Data() == true)
              {
                _log.WriteLogEntry("File DSGVO.xml was successfully recreated.", Logging.LogEntryType.Info_, string.Empty);
              }
            }
          }
          catch (Exception e)
          {
            _log.WriteLogEntry("Try to read existing file DSGVO.xml " + e.Message, Logging.LogEntryType.Exception_, string.Empty);
          }
        }
        else
        {
          _log.WriteLogEntry("File DSGVO.xml not exist. Try to create a new one.", Logging.LogEntryType.Info_, string.Empty);
          DSGVO_Data_AssignDefaultValues();
        }
      }
      catch (Exception e)
      {
        _log.WriteLogEntry("Try to read existing file DSGVO.xml " + e.Message, Logging.LogEntryType.Exception_, string.Empty);
        DSGVO_Data_AssignDefaultValues();
      }
    }

    /// <summary>
    /// All three consent flags start false, so a newly created record makes IsRegistrationAllowed
    /// refuse.
    /// </summary>
    private void DSGVO_Data_AssignDefaultValues()
    {
      _log.WriteLogEntry("DSGVO Data assign timestamp and default values", Logging.LogEntryType.Info_, string.Empty);
      //Timestamp
      //https://stackoverflow.com/questions/6458544/local-time-zone-in-row-version-format
      _dataDSGVO.TimestampDataCreated = DateTime.Parse(string.Format("{0:yyyy/MM/dd HH:mm:ss.ffff z}", DateTime.Now)); // http://msdn.microsoft.com/en-us/library/8kb3ddd4(v=VS.90).aspx
      _dataDSGVO.IsConsentInformation = false;
      _dataDSGVO.IsConsentMarketing = false;
      _dataDSGVO.IsConsentRegistration = false;

    }


    /// <summary>
    /// Static readonly and initialized before GetInstance first reads it.
    /// </summary>
    private readonly static Mutex _mutex = new Mutex();
  }
}
