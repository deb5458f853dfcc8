/*
 * Consent dialog whose read-and-accept handler sets DialogResult to true, which closes a modal
 * window and makes ShowDialog return true.
 */
using System.Windows;
using System.Windows.Media.Animation;
using System.Windows.Controls;

namespace SellaVia.SoftReg.Auto
{
    public partial class DsgvoWindow : Window
    {
        public DsgvoWindow()
        {
            this.InitializeComponent();
        }
        private void OnReadAndAcceptClicked(object sender, RoutedEventArgs e)
        {
            this.DialogResult = true;
        }
    }
}
