namespace SellaVia.WPF.Controlls.Dialogs
{
    /// <summary>
    /// Message box of the SellaVia WPF dialogs. ProjectExplorerViewModel names it in place of
    /// System.Windows.MessageBox but calls no member.
    /// </summary>
    public static class MessageBox
    {
    }
}
