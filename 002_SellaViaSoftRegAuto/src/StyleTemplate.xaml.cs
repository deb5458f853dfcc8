/*
 * Code-behind that lets the style resource dictionary be created from code by loading its XAML
 * entries.
 */
using System.Windows;
using System.Windows.Controls;
using System.Windows.Media.Animation;

namespace SellaVia.SoftReg.Auto
{
    public partial class StyleTemplate : ResourceDictionary
    {
        public StyleTemplate()
        {
            this.InitializeComponent();
        }
    }
}
