using System.Windows.Controls;

namespace SellaVia.WPF.Controlls.TreeListView
{
    /// <summary>
    /// Tree view of the SellaVia WPF controls for the explorer trees of SellaVia.Data.WPF. The code
    /// calls no member of its own.
    /// </summary>
    public class TreeListView : TreeView
    {
    }
}
