/*
 * Settings dialog with OK and Cancel handlers that set DialogResult, plus an input filter that
 * keeps the days field numeric.
 */
using System.Windows;
using System.Windows.Media.Animation;
using System.Windows.Controls;
using System.Windows.Input;

namespace SellaVia.SoftReg.Auto
{
    public partial class CommonSettingsWindow : Window
    {
        public CommonSettingsWindow()
        {
            this.InitializeComponent();
        }
        private void OnCancelClicked(object sender, RoutedEventArgs e)
        {
            this.DialogResult = false;
        }
        private void OnOkClicked(object sender, RoutedEventArgs e)
        {
            this.DialogResult = true;
        }
        private void OnDaysPreviewTextInput(object sender, TextCompositionEventArgs e)
        {
            // Any input that contains a non-digit is marked handled and dropped, e.g. "7" passes
            // while "7a" or "-" is rejected.
            e.Handled = System.Text.RegularExpressions.Regex.IsMatch(e.Text, "[^0-9]+");
        }
    }
}
