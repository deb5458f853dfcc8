using SellaVia.WPF.Controlls;
using System;
using SellaVia.Data;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Windows;
using System.Windows.Controls;

namespace SellaVia.Data.WPF.ImportWizard
{
    /// <summary>
    /// Implements object use by TreeView class
    /// </summary>
    internal class TreeViewViewModel : IItemStateManager
    {
        // Declare TreeView nested structure
        ObservableCollection<TreeViewItemViewModel> items = new ObservableCollection<TreeViewItemViewModel>();
        /// <summary>
        /// The single root. The select-all and select-none commands set its state, and the refresh
        /// passes it down to every node.
        /// </summary>
        private TreeViewItemViewModel posNode;

        /// <summary>
        /// Define new instance of TreeView structure
        /// </summary>
        /// <param name="structureComponent"></param>
        public TreeViewViewModel(StructureComponent structureComponent)
        {
            data = structureComponent;

            SelectAllCommand = new DelegateCommand(new Action<object>(o =>
            {
                // Checking the root cascades through RefreshItemStates to all descendants.
                posNode.IsChecked = true;
            }));

            SelectNoneCommand = new DelegateCommand(new Action<object>(o =>
            {
                posNode.IsChecked = false;
            }));

            CreateNewCollection();
        }

        /// <summary>
        /// Select all state description
        /// </summary>
        public string SelectAll_Description
        {
            get
            {
                return Properties.Resources.SelectAll;
            }
        }

        /// <summary>
        /// Select none state description
        /// </summary>
        public string SelectNone_Description
        {
            get
            {
                return Properties.Resources.SelectNone;
            }
        }

        /// <summary>
        /// Returns collection of tree items
        /// </summary>
        public ObservableCollection<TreeViewItemViewModel> Items
        {
            get { return items; }
        }

        /// <summary>
        /// Returns a command that checks all items.
        /// </summary>
        public DelegateCommand SelectAllCommand { get; private set; }

        /// <summary>
        /// Returns a command that unchecks all items.
        /// </summary>
        public DelegateCommand SelectNoneCommand { get; private set; }

        // Used to lock recursive state refreshes
        private bool isUnLock = true;

        // Current schema
        private StructureComponent data;
        /// <summary>
        /// If this is null or empty, every position starts checked. Otherwise only positions in the
        /// list start checked.
        /// </summary>
        private List<DataElement> checkedElements;

        /// <summary>
        /// Define new TreeView collection from current structure element
        /// </summary>
        private void CreateNewCollection()
        {
            // Items is null while the tree is rebuilt, and the same collection instance is
            // refilled. Anything bound to Items keeps its reference.
            ObservableCollection<TreeViewItemViewModel> old = items;
            items = null;
            old.Clear();

            if (data != null)
            {
                // The root has no parent and no element, uses icon indexes 0 and 0, and starts
                // checked.
                posNode = new TreeViewItemViewModel(this,
                                                     null,
                                                     null,
                                                     "Positions",
                                                     0,
                                                     0,
                                                     true);

                old.Add(posNode);

                foreach (StructureElement child in data.List)
                {
                    AddDataTreeNode(posNode, child);
                }
            }

            // The original collection goes back, now holding the root node or nothing when there
            // is no data.
            items = old;
        }

        /// <summary>
        /// Recursive method used to create TreeView structure
        /// </summary>
        /// <param name="parentNode"></param>
        /// <param name="newElement"></param>
        /// <returns></returns>
        private TreeViewItemViewModel AddDataTreeNode(TreeViewItemViewModel parentNode, 
                                                      StructureElement newElement)
        {
            // This stays null for an element that is neither a component nor a position. Such an
            // element gets no node, and its children are skipped.
            TreeViewItemViewModel newNode = null;

            // Add branch node
            if (newElement is StructureComponent)
            {
                // Component nodes always start checked and use icon indexes 3 and 4. Their state
                // is set again once their children run through the refresh.
                newNode = new TreeViewItemViewModel(this, parentNode, newElement, 
                                                    ((DataElement)newElement).Text, 
                                                    3, 
                                                    4,
                                                    true);

                parentNode.Items.Add(newNode);

                foreach (StructureElement child in ((StructureComponent)newElement).List)
                {
                    AddDataTreeNode(newNode, child);
                }
            }
            // Add Leaf node
            else if (newElement is StructurePosition)
            {
                // Position nodes use icon indexes 5 (normal) and 6 (expanded).
                var newIconResource = 5;
                var expandedIconResource = 6;

                // Set checked state if exists
                bool isChecked = checkedElements == null ||
                                 checkedElements.Count == 0 ||
                                 checkedElements.Contains((DataElement)newElement);

                newNode = new TreeViewItemViewModel(this, parentNode, newElement,
                                                    ((DataElement)newElement).Text,
                                                    newIconResource,
                                                    expandedIconResource,
                                                    isChecked);
                parentNode.Items.Add(newNode);
            }

            // The node is already added to its parent. The return value is for callers that want
            // it; the recursive calls ignore it.
            return newNode;
        }

        /// <summary>
        /// Refresh checked states from specified node
        /// </summary>
        /// <param name="item"></param>
        public void RefreshItemStates(TreeViewItemViewModel item)
        {
            // Lock recursive calls
            if (isUnLock)
            {
                // Clearing the flag makes the IsChecked assignments below, which call back into
                // this method, return at once, so one user change spreads down and up exactly
                // once.
                isUnLock = false;

                SetChildItemsStates(item);
                SetParentItemsStates(item);

                // Restored only on normal exit; if a refresh throws, the flag stays false and
                // later changes are not spread.
                isUnLock = true;
            }
        }

        /// <summary>
        /// Refresh parent nodes checked states
        /// </summary>
        /// <param name="item">The TreeView item from where to start</param>
        private void SetParentItemsStates(TreeViewItemViewModel item)
        {
            // Stop on root node
            if (item.Parent != null)
            {
                // Firstly check if node's brothers have all the same state
                bool isSameState = false;
                // This loop also compares the item with itself, which never differs.
                for (int c = 0; c < item.Parent.Items.Count; c++)
                {
                    // Determine if a brother has a different check state....
                    if (item.Parent.Items[c].IsChecked != item.IsChecked)
                    {
                        // The flag is set when any sibling's state differs from this item's,
                        // including a sibling that is null (mixed).
                        isSameState = true;
                        break;
                    }
                }

                // If brothers have different states the parent state is undefined...
                if (isSameState)
                {
                    // Parent node IsChecked undefined
                    item.Parent.IsChecked = null;
                }
                else
                {
                    // All siblings match, so the parent takes their shared state. That state can
                    // itself be null, which keeps a parent with only mixed children mixed.
                    item.Parent.IsChecked = item.IsChecked;
                }

                // Recursive....
                SetParentItemsStates(item.Parent);
            }
        }

        /// <summary>
        /// Refresh child nodes checked states
        /// </summary>
        /// <param name="item">The TreeView item from where to start</param>
        private void SetChildItemsStates(TreeViewItemViewModel item)
        {
            // If item has children nodes apply same state to its children nodes
            foreach (TreeViewItemViewModel child in item.Items)
            {
                // A null (mixed) state is also copied down, so setting a parent to mixed makes
                // every descendant mixed.
                child.IsChecked = item.IsChecked;

                SetChildItemsStates(child);
            }
        }
    }
}
