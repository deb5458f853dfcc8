using System.Windows;

namespace SellaVia.SoftReg.Auto.Class
{
    /// <summary>
    /// Shows the registration's messages in a WPF message box.
    /// </summary>
    internal static class MessageDisplay
    {
        public static MessageBoxResult Show(string messageBoxText, string caption, MessageBoxButton button, MessageBoxImage icon, MessageBoxResult defaultResult)
        {
            return MessageBox.Show(messageBoxText, caption, button, icon, defaultResult);
        }
    }
}
