/*
 * User data dialog whose OK and Cancel handlers set DialogResult to true or false, which closes it
 * and decides what ShowDialog returns.
 */
using System.Windows;
using System.Windows.Media.Animation;
using System.Windows.Controls;

namespace SellaVia.SoftReg.Auto
{
    public partial class UserDataWindow : Window
    {
        public UserDataWindow()
        {
            this.InitializeComponent();
        }
        private void OnOkButtonClicked(object sender, RoutedEventArgs e)
        {
            this.DialogResult = true;
        }
        private void OnCancelButtonClicked(object sender, RoutedEventArgs e)
        {
            this.DialogResult = false;
        }
    }
}
