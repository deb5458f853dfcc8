using System;
using SellaVia.SoftRegAuto;

namespace SellaVia.SoftReg.Auto.ViewModels
{
    /// <summary>
    /// Drives the registration of SellaVia.SoftRegAuto (frmRegistration: user data, consent,
    /// online, web and e-mail requests, activation, language) for the WPF registration views.
    /// OkStart is raised only while the licence object itself grants a term (RemainingTerm > 0),
    /// the rule by which frmRegistration enables Start; a start frmRegistration allows another
    /// way (the general key) is not passed on.
    /// </summary>
    internal class RegistrationControlViewModel
    {
        public event EventHandler Canceling;
        public event EventHandler OkStart;
        public event EventHandler CurrentCultureChanged;

        private readonly IHDSoftReg _SoftReg;
        private readonly bool _CallingFromSplash;
        private readonly bool _UseTestServer;
        private readonly bool _SystemHasEmailClient;
        private readonly bool _NoGracePeriod;
        private readonly string _ProgramName3rdParty;
        private frmRegistration _Registration;
        private bool _Started;

        public RegistrationControlViewModel(IHDSoftReg SoftReg, bool CallingFromSplash, bool UseTestServer, bool SystemHasEmailClient, bool NoGracePeriod, string ProgramName3rdParty)
        {
            _SoftReg = SoftReg;
            _CallingFromSplash = CallingFromSplash;
            _UseTestServer = UseTestServer;
            _SystemHasEmailClient = SystemHasEmailClient;
            _NoGracePeriod = NoGracePeriod;
            _ProgramName3rdParty = ProgramName3rdParty;
        }

        /// <summary>
        /// Opens the registration dialog, which starts the automatic (online) registration itself
        /// when the term is short. Runs once per view model, although the view calls it on every
        /// Loaded. Closing the dialog without an allowed start raises Canceling.
        /// </summary>
        public void AutomaticRegistration()
        {
            if (_Registration != null)
            {
                return;
            }
            _Registration = new frmRegistration(_SoftReg, _CallingFromSplash, _UseTestServer, _SystemHasEmailClient, _NoGracePeriod, _ProgramName3rdParty);
            _Registration.Start += Registration_Start;
            _Registration.OnLanguageChanged += e => CurrentCultureChanged?.Invoke(this, e);
            _Registration.ShowDialog();
            if (!_Started)
            {
                Canceling?.Invoke(this, EventArgs.Empty);
            }
        }

        private void Registration_Start(object sender, EventArgs e)
        {
            if (_SoftReg.RemainingTerm > 0)
            {
                _Started = true;
                OkStart?.Invoke(this, e);
            }
        }
    }
}
