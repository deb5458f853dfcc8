using System.Collections.Generic;

namespace SellaVia.Data.WPF
{
    /// <summary>
    /// Definition of interface used to drive TreeView item state
    /// </summary>
    internal interface IItemStateManager
    {
        /// <summary>
        /// Tree items whose checked state is set, as kept by the implementing manager.
        /// </summary>
        IList<TreeViewItemViewModel> CheckedItems { get; }
        void RefreshItemStates(TreeViewItemViewModel item);
    }
}
