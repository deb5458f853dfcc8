using System.Windows;
using System.Windows.Controls;

namespace SellaVia.Data.WPF
{
    /// <summary>
    /// Position for dropping a dragged tree item relative to a target node. None means no valid
    /// drop.
    /// </summary>
    internal enum EDragDropInsertType
    {
        None,
        Before,
        Insert,
        After,
    }
}

namespace SellaVia.Data.WPF.ImportWizard
{
    /// <summary>
    /// Definition of interface used to drive TreeView item state
    /// </summary>
    internal interface IItemStateManager
    {
        /// <summary>
        /// Called by a tree item when its checked state changes. The manager then spreads that
        /// state to the item's children and parents.
        /// </summary>
        void RefreshItemStates(TreeViewItemViewModel item);
    }
}
