/*
 * Hosts the registration view model inside a user control and re-raises its cancel, OK-start and
 * culture-change events with the control as sender. The parameterised constructor builds the view
 * model, wires those events, sets the view model as DataContext and starts the automatic
 * registration once the control is loaded.
 */
using System;
using System.Windows;
using System.Windows.Media.Animation;
using System.Windows.Controls;
using SellaVia.SoftReg.Auto.ViewModels;

namespace SellaVia.SoftReg.Auto
{
    public partial class RegistrationControl : UserControl
    {
        public event EventHandler Canceling;
        public event EventHandler OkStart;
        public event EventHandler CurrentCultureChanged;
        public RegistrationControl()
        {
            this.InitializeComponent();
        }
        public RegistrationControl(IHDSoftReg SoftReg, bool CallingFromSplash, bool UseTestServer = false, bool SystemHasEmailClient = true, bool NoGracePeriod = false, String ProgramName3rdParty = "")
        {
            this.InitializeComponent();
            RegistrationControlViewModel viewModel = new RegistrationControlViewModel(SoftReg, CallingFromSplash, UseTestServer, SystemHasEmailClient, NoGracePeriod, ProgramName3rdParty);
            viewModel.Canceling += (s, e) => this.Canceling?.Invoke(this, e);
            viewModel.OkStart += (s, e) => this.OkStart?.Invoke(this, e);
            viewModel.CurrentCultureChanged += (s, e) => this.CurrentCultureChanged?.Invoke(this, e);
            this.DataContext = viewModel;
            // Loaded fires again whenever the control re-enters the visual tree, so the
            // registration starts again each time that happens.
            this.Loaded += (s, e) => viewModel.AutomaticRegistration();
        }
    }
}
