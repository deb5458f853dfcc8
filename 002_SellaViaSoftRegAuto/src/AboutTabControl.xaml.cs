/*
 * Code-behind for an about panel whose two hyperlink handlers open the text that the link itself
 * displays.
 */
using System.Diagnostics;
using System.Windows;
using System.Windows.Media.Animation;
using System.Windows.Controls;
using System.Windows.Documents;

namespace SellaVia.SoftReg.Auto
{
    public partial class AboutTabControl : UserControl
    {
        public AboutTabControl()
        {
            this.InitializeComponent();
        }
        private void InternetHyperlink_Click(object sender, RoutedEventArgs e)
        {
            // The link's first inline must be a Run, or the cast throws; its text is the target,
            // so the shown address and the opened one are the same.
            Process.Start(((Run)((Hyperlink)sender).Inlines.FirstInline).Text);
        }
        private void MailHyperlink_Click(object sender, RoutedEventArgs e)
        {
            EMail.Start(((Run)((Hyperlink)sender).Inlines.FirstInline).Text);
        }
    }
}
