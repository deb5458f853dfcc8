/*
 * Holds state shared across the application in one lazily created instance and acts as an event
 * hub: components subscribe to its events, and others raise them through the public On... methods.
 * Raising an event with no subscribers does nothing, because each raise method uses a
 * null-conditional invoke. Only ActivatedWithPluskey and AuthoristaionCode raise PropertyChanged,
 * so UI bound to the other properties does not refresh by itself. ProgramName is computed once per
 * instance from the entry assembly's product and version attributes.
 */
#region Using Directives
using System;
using System.Threading;
using System.Reflection;
using System.ComponentModel;

#endregion // Using Directives

namespace SellaVia.SoftReg.Auto.Class
{
  public class GlobalEnvironment : INotifyPropertyChanged
  {
    #region Variables and Properties

    #region Event / EventHandler
    /// <summary>
    /// The language event and the two boolean-status events pass only their argument object, while
    /// the other events use the sender-plus-EventArgs shape.
    /// </summary>
    public delegate void OnLanguageChangedEventHandler(EventArgs_String e);
    public event OnLanguageChangedEventHandler OnLanguageChanged;

    public delegate void OnUserDataChangedEventHandler(object Sender, EventArgs e);
    public event OnUserDataChangedEventHandler OnUserDataChanged;

    public delegate void OnUserInfoSubmittedViaEmailEventHandler(object Sender, EventArgs e);
    public event OnUserInfoSubmittedViaEmailEventHandler OnUserInfoSubmittedViaEmail;

    public delegate void OnTriggerOnlineRequestEventHandler(object Sender, EventArgs e);
    public event OnTriggerOnlineRequestEventHandler OnTriggerOnlineRequest;

    public delegate void OnChanged_EnableBtnRequestOnlineEventHandler(EventArgs_Boolean e);
    public event OnChanged_EnableBtnRequestOnlineEventHandler OnChanged_EnableBtnRequestOnline;

    //CHANGE=8289
    public delegate void OnChanged_StatusRequestInitiatedByChangedUserDataEventHandler(EventArgs_Boolean e);
    public event OnChanged_StatusRequestInitiatedByChangedUserDataEventHandler OnChanged_StatusRequestInitiatedByChangedUserData;

    /// <summary>
    /// Lets any component enable or disable the online-request button through the subscribers, with
    /// the flag carried in EventArgs_Boolean.BooleanValue.
    /// </summary>
    public void OnChangedEnableBtnRequestOnline(EventArgs_Boolean e)
    {
      OnChanged_EnableBtnRequestOnline?.Invoke(e);
    }

    //CHANGE=8289
    public void OnChangedStatusRequestInitiatedByChangedUserData(EventArgs_Boolean e)
    {
      OnChanged_StatusRequestInitiatedByChangedUserData?.Invoke(e);
    }   

    #endregion // Event / EventHandler

    #region  Singleton-Pattern https://de.wikipedia.org/wiki/Singleton

    // Diese Klasse als Singleton instanziieren
    private static GlobalEnvironment locEvent;
    /// <summary>
    /// The mutex only guards creation; members of the shared instance are read and written without
    /// locking.
    /// </summary>
    private static Mutex locMutex = new Mutex();

    /// <summary>
    /// The null check and the assignment both happen while the mutex is held, so at most one
    /// instance is created; the finally releases the mutex even if the constructor throws.
    /// </summary>
    public static GlobalEnvironment GetInstance()
    {
      locMutex.WaitOne();
      try
      {
        if (locEvent == null)
        {
          locEvent = new GlobalEnvironment(); // Konstruktor aufrufen
        }
      }
      finally
      {
        locMutex.ReleaseMutex(); // Auf jeden Fall den Thread wieder freigeben!
      }
      return locEvent;
    }

    /// <summary>
    /// The sender is always this shared instance and the arguments are always EventArgs.Empty here
    /// and in the next two raise methods, so handlers learn only that the event fired.
    /// </summary>
    public void OnUserDataChanged_()
    {
      OnUserDataChanged?.Invoke(this, EventArgs.Empty);
    }

    // Methode zum Auslösen des Events
    public void OnUserInfoSubmittedViaEmail_()
    {
      OnUserInfoSubmittedViaEmail?.Invoke(this, EventArgs.Empty);
    }

    // Methode zum Auslösen des Events
    public void OnTriggerOnlineRequest_()
    {
      OnTriggerOnlineRequest?.Invoke(this, EventArgs.Empty);
    }

    public void OnLanguageChanged_(EventArgs_String e)
    {
      OnLanguageChanged?.Invoke(e);
    }

    #endregion // Singleton-Pattern

    /// <summary>
    /// Raised by firePropertyChanged with the property name as text.
    /// </summary>
    public event PropertyChangedEventHandler PropertyChanged;

    private bool _LanguageChangedByUserDataDialog = false;
    private bool _IsRequestingWebservice = false;
    /// <summary>
    /// Static and mutable; each ErrorHandling instance reads it into its own field when created.
    /// </summary>
    public static string emailDalnonoSoftwareRegistration = "software-registration@vendor.example";

    private bool _UserWantOfflineRequest = false;
    private bool _InitialFrmUserData = false;
    private bool _InitialfrmRegistration = false;
    private bool _InitialfrmDSGVO_Data = false;
    private int _ExitCode = 0;

    public string ProgramName3rdParty { get; set; }

    private bool activatedWithPluskey = false;
    /// <summary>
    /// Setting the value raises PropertyChanged even when it does not change.
    /// </summary>
    public bool ActivatedWithPluskey
    {
      get { return activatedWithPluskey; }
      set
      {
        activatedWithPluskey = value;
        firePropertyChanged("ActivatedWithPluskey");
      }
    }

    public bool IsWithoutGracePeriod { get; set; }

    // CHANGE=7238
    public bool FlagEmailOnlineStatus { get; set; }

    public bool CalledFromSplash { get; set; }

    /// <summary>
    /// Starts as null, not empty, until a code is assigned.
    /// </summary>
    private string authoristaionCode = null;
    public string AuthoristaionCode
    {
      get { return authoristaionCode; }
      set
      {
        authoristaionCode = value;
        firePropertyChanged("AuthoristaionCode");
      }
    }

    /// <summary>
    /// Plain flag with no locking and no change notification.
    /// </summary>
    public bool IsRequestingWebservice
    {
      get
      {
        return _IsRequestingWebservice;
      }

      set
      {
        _IsRequestingWebservice = value;
      }
    }

    /// <summary>
    /// Defaults to en-GB until a dialog sets another culture name.
    /// </summary>
    private string _LanguageSelectedByUserDataDialog = "en-GB";
    public string LanguageSelctedByUserDataDialog
    {
      get
      {
        return _LanguageSelectedByUserDataDialog;
      }
      set
      {
        _LanguageSelectedByUserDataDialog = value;
      }
    }

    public bool LanguageChangedByUserDataDialog
    {
      get
      {
        return _LanguageChangedByUserDataDialog;
      }
      set
      {
        _LanguageChangedByUserDataDialog = value;
      }
    }

    public bool UserWantOfflineRequest
    {
      get
      {
        return _UserWantOfflineRequest;
      }

      set
      {
        _UserWantOfflineRequest = value;
      }
    }

    /// <summary>
    /// A field initializer, so the name is computed when the instance is constructed and never
    /// refreshed; the property has no setter.
    /// </summary>
    private string _ProgramName = CreateApplicationName();
    public string ProgramName
    {
      get
      {
        return _ProgramName;
      }
    }

    private static string CreateApplicationName()
    {
      //CHANGE=8877
      string strProgramName = string.Empty;
      Assembly entryAssembly = Assembly.GetEntryAssembly();
      if (entryAssembly != null)
      {
        AssemblyProductAttribute productAttribute = entryAssembly.GetCustomAttribute<AssemblyProductAttribute>();
        if (productAttribute != null)
        {
          strProgramName = productAttribute.Product;
          AssemblyVersionAttribute versionAttribute = entryAssembly.GetCustomAttribute<AssemblyVersionAttribute>();
          if (versionAttribute != null)
          {
            strProgramName = strProgramName + " " + versionAttribute.Version;
          }
        }
      }
      return strProgramName;
    }

    public bool InitialFrmUserData
    {
      get
      {
        return _InitialFrmUserData;
      }

      set
      {
        _InitialFrmUserData = value;
      }
    }

    public bool InitialfrmRegistration
    {
      get
      {
        return _InitialfrmRegistration;
      }

      set
      {
        _InitialfrmRegistration = value;
      }
    }

    public bool InitialfrmDSGVO_Data
    {
      get
      {
        return _InitialfrmDSGVO_Data;
      }

      set
      {
        _InitialfrmDSGVO_Data = value;
      }
    }

    private string _Agent = string.Empty;
    public string Agent
    {
      get
      {
        return _Agent;
      }

      set
      {
        _Agent = value;
      }
    }

    /// <summary>
    /// Plain storage for an exit code; nothing in this class applies it.
    /// </summary>
    public int ExitCode
    {
      get
      {
        return _ExitCode;
      }

      set
      {
        _ExitCode = value;
      }
    }
    #endregion // Variables and Properties


    /// <summary>
    /// Protected, so subclasses can raise notifications for their own properties.
    /// </summary>
    protected void firePropertyChanged(string propertyName)
    {
      PropertyChanged?.Invoke(this, new PropertyChangedEventArgs(propertyName));
    }
  }
}
