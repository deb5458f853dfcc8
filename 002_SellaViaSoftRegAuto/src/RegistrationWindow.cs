/*
 * Dialog variant that builds the same registration view model and binds it to its embedded
 * RegistrationControl. The view model's OK-start and cancel events become true and false
 * DialogResult values.
 */
using System;
using System.Windows;
using System.Windows.Media.Animation;
using System.Windows.Controls;
using SellaVia.SoftReg.Auto.ViewModels;

namespace SellaVia.SoftReg.Auto
{
    public partial class RegistrationWindow : Window
    {
        public RegistrationWindow()
        {
            this.InitializeComponent();
        }
        public RegistrationWindow(IHDSoftReg SoftReg, bool CallingFromSplash, bool UseTestServer = false, bool SystemHasEmailClient = true, bool NoGracePeriod = false, String ProgramName3rdParty = "")
        {
            this.InitializeComponent();
            RegistrationControlViewModel viewModel = new RegistrationControlViewModel(SoftReg, CallingFromSplash, UseTestServer, SystemHasEmailClient, NoGracePeriod, ProgramName3rdParty);
            // Setting DialogResult closes the window, and it is only allowed when the window was
            // opened with ShowDialog.
            viewModel.OkStart += (s, e) => this.DialogResult = true;
            viewModel.Canceling += (s, e) => this.DialogResult = false;
            this.RegistrationControl.DataContext = viewModel;
            // As in the control's own constructor, the registration starts once the window is loaded.
            this.Loaded += (s, e) => viewModel.AutomaticRegistration();
        }
    }
}
