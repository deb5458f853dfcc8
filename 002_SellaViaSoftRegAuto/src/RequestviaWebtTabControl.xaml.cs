/*
 * Code-behind for the web request tab, which only loads its XAML-defined content through
 * InitializeComponent.
 */
using System.Windows;
using System.Windows.Media.Animation;
using System.Windows.Controls;

namespace SellaVia.SoftReg.Auto
{
    public partial class RequestviaWebTabControl : UserControl
    {
        public RequestviaWebTabControl()
        {
            this.InitializeComponent();
        }
    }
}
