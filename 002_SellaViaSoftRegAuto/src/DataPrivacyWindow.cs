/*
 * Data privacy dialog whose OK handler sets DialogResult to true, which closes a modal window and
 * makes ShowDialog return true.
 */
using System;
using System.Windows;
using System.Windows.Media.Animation;
using System.Windows.Controls;

namespace SellaVia.SoftReg.Auto
{
    public partial class DataPrivacyWindow : Window
    {
        public DataPrivacyWindow() : base()
        {
            this.InitializeComponent();
        }
        void OnOkClicked(Object sender, RoutedEventArgs e) => this.DialogResult = true;
    }
}
