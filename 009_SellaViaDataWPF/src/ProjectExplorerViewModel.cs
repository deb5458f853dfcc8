/*
 * Keeps a WPF tree of TreeViewItemViewModel nodes in step with a StructureData model. The tree has
 * a fixed project-folder root, holding an optional project node and a positions node, and every
 * element of data.RootComponent is mirrored recursively under the positions node. Model events
 * rebuild the tree, add a node or swap a node's element. The public methods create, delete, copy,
 * cut and paste elements by changing the model and the matching nodes together. Checkbox state is
 * pushed down to children and up to ancestors and collected in CheckedItems, which decides whether
 * delete and copy act on the checked set or on the current element; a case-insensitive regex
 * search collects matches under the positions node and steps through them.
 */
using SellaVia.Data.WPF.ImportWizard;
using SellaVia.Data.WPF.Properties;
using SellaVia.WPF.Controlls.Dialogs;
using MessageBox = SellaVia.WPF.Controlls.Dialogs.MessageBox;
using Microsoft.Win32;
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.ComponentModel;
using System.Drawing;
using System.IO;
using System.Linq;
using System.Reflection;
using System.Runtime.Serialization.Formatters.Binary;
using System.Text.RegularExpressions;
using System.Windows;
using System.Windows.Media.Imaging;
using System.Windows.Controls;
using SellaVia.WPF.Controlls;
using SellaVia.WPF.Controlls.TreeListView;

namespace SellaVia.Data.WPF
{
    class ProjectExplorerViewModel : INotifyPropertyChanged, IItemStateManager
    {
        public static bool CheckboxesAreAllowedForTheItems = true;
        public static bool StatusImageAreAllowedForTheItems = true;

        /// <summary>
        /// CreateNewCollection clears and refills this same collection instance rather than
        /// replacing it, so a view bound to Items keeps its reference across rebuilds.
        /// </summary>
        private ObservableCollection<TreeViewItemViewModel> items = new ObservableCollection<TreeViewItemViewModel>();
        private IList<TreeViewItemViewModel> findCollection = new List<TreeViewItemViewModel>();
        /// <summary>
        /// -1 means no match is current; NextFindItem and PreviousFindItem move it within
        /// findCollection.
        /// </summary>
        private int findIndex = -1;
        /// <summary>
        /// Read only when a position node is built, so a change affects nodes built afterwards, not
        /// existing ones, and raises no change notification.
        /// </summary>
        private bool showStatusInIcon;
        private StructureData data;
        private bool projectNodeVisibility = true;
        /// <summary>
        /// The positions node under which top-level model elements hang; it is recreated on each
        /// rebuild, so references to older nodes become stale.
        /// </summary>
        private TreeViewItemViewModel posNode;
        /// <summary>
        /// True while a paste runs; data_AddNewElement then skips setting the new node's selection.
        /// </summary>
        private bool isCopyFromClipBoard = false;
        private int matches = 0;
        private bool isImportAllowed = false;
        /// <summary>
        /// Guard for RefreshItemStates: while false, state propagation is skipped, so check changes
        /// made during propagation do not start another pass.
        /// </summary>
        private bool isUnLock = true;
        private bool m_isAutoSelectAndRenameComponentsOnCreation;

        /// <summary>
        /// Checked nodes that carry a model element; RefreshItemStates keeps it current,
        /// FillCheckedItemsList rebuilds it, and every tree rebuild clears it.
        /// </summary>
        public IList<TreeViewItemViewModel> CheckedItems { get; private set; } = new List<TreeViewItemViewModel>();

        /// <summary>
        /// Detached deep copies of CheckedItems made by Copy; when non-empty, Insert pastes these
        /// instead of the model's single copied element.
        /// </summary>
        public IList<TreeViewItemViewModel> CloneCheckedItems { get; private set; } = new List<TreeViewItemViewModel>();

        /// <summary>
        /// Applied to the import dialog only when non-empty; otherwise the dialog keeps its default
        /// filter.
        /// </summary>
        public string FilterForFileDialog { get; set; } = String.Empty;

        public ProjectExplorerViewModel(StructureData data)
        {
            this.data = data;
            // These handlers keep the tree in step with the model; this class never detaches them.
            data.Updating += data_Updating;
            data.PositionHandlingChanged += data_PositionHandlingChanged;
            data.AddNewElement += new StructureData.AddNewElementEventHandler(data_AddNewElement);
            data.ElementReplaced += new StructureData.ElementReplacedEventHandler(data_ElementReplaced);
            NewPositionCommand = new DelegateCommand((o) => { ToolBarCommands.NewPosition.Execute(o); },
                                                     (p) => { return ToolBarCommands.NewPosition.CanExecute(p); });
            // Import flow: choose a file, hand the model's import of it to the wizard, and rebuild
            // the tree only when the wizard closes with a true result; cancelling leaves the tree
            // as it is.
            ImportPositionsCommand = new DelegateCommand((p) =>
            {
                OpenFileDialog fileDialog = new OpenFileDialog();
                if (!String.IsNullOrEmpty(FilterForFileDialog))
                {
                    fileDialog.Filter = FilterForFileDialog;
                }

                if (fileDialog.ShowDialog().Value)
                {
                    ImportWizardWindow importWizard = new ImportWizardWindow(data.Import(fileDialog.FileName), data);

                    // The wizard window gets the entry assembly's file icon; the icon is written
                    // to a memory stream and rewound to position 0 so BitmapFrame.Create decodes
                    // it from the start.
                    Icon icon = Icon.ExtractAssociatedIcon(Assembly.GetEntryAssembly().ManifestModule.FullyQualifiedName);

                    using (MemoryStream str = new MemoryStream())
                    {
                        icon.Save(str);
                        str.Seek(0, SeekOrigin.Begin);
                        importWizard.Icon = BitmapFrame.Create(str);
                    }

                    importWizard.ShowDialog();

                    if (importWizard.DialogResult.HasValue)
                    {
                        if (importWizard.DialogResult.Value)
                        {
                            Update();
                        }
                    }
                }
            },
            (p) => { return ToolBarCommands.NewPosition.CanExecute(p); });
            // Builds the initial tree; this also sets posNode, which the handlers and most methods
            // dereference.
            CreateNewCollection();
        }

        private void data_PositionHandlingChanged(object sender, EventArgs e)
        {
        }

        private void data_ElementReplaced(object sender, ElementReplacedEventArgs e)
        {
            // Searches only below posNode by reference, so an element outside the positions
            // subtree is not replaced; no match leaves the tree unchanged.
            TreeViewItemViewModel atNode = GetDataTreeNode(posNode, e.OldElement);
            if (atNode != null)
            {
                atNode.Element = e.NewElement;
            }
        }

        void data_AddNewElement(object sender, AddNewStructureElementEventArgs e)
        {
            StructureComponent parent = e.Element.Parent;
            TreeViewItemViewModel node = null;
            // Top-level elements go under posNode; deeper ones need their parent's node, searched
            // from the folder root, and are not shown if that node is not found.
            if (e.Element.Parent == this.data.RootComponent)
            {
                node = AddDataTreeNode(posNode, e.Element);
            }
            else
            {
                TreeViewItemViewModel parentNode = GetDataTreeNode(Items[0], e.Element.Parent);
                if (parentNode != null)
                {
                    node = AddDataTreeNode(parentNode, e.Element);
                }
            }
            // Model events are turned off while the selection is set and turned back on by an
            // action queued on the dispatcher, so they stay off until the dispatcher reaches it.
            // Pastes skip this.
            if (node != null & !isCopyFromClipBoard)
            {
                this.data.AllowingSendEvents = false;
                node.IsSelected = e.DoSelect;

                Application.Current.Dispatcher.BeginInvoke(
                       new Action(() =>
                       {
                           this.data.AllowingSendEvents = true;
                       }));
            }
        }

        private void data_Updating(object sender, EventArgs e)
        {
            CreateNewCollection();
        }

        public DelegateCommand NewPositionCommand { get; private set; }

        public DelegateCommand ImportPositionsCommand { get; private set; }

        public ObservableCollection<TreeViewItemViewModel> Items
        {
            get
            {
                return items;
            }
        }

        public string[] FindToolTipText
        {
            get
            {
                return new string[]
                {
                    Resources.InputSearchTextAndPressEnterToStartTheSearch,
                    Resources.Previous,
                    Resources.Next
                };
            }
        }

        public string Find_Description
        {
            get
            {
                return $"{Resources.Find}:";
            }
        }

        public int FindIndex
        {
            get
            {
                return findIndex;
            }
            private set
            {
                if (findIndex != value)
                {
                    findIndex = value;
                    firePropertyChangedEvent("FindIndex");
                }
            }
        }

        public string Matches
        {
            get
            {
                return string.Format(Resources.Matches, matches);
            }
        }

        public int CountMatches
        {
            get
            {
                return matches;
            }
            private set
            {
                if (matches != value)
                {
                    matches = value;
                    // Raises "Matches" because the bound text is the formatted count; no
                    // notification is raised under the name CountMatches.
                    firePropertyChangedEvent("Matches");
                }
            }
        }

        public bool ShowStatusInIcon
        {
            get
            {
                return showStatusInIcon;
            }
            set
            {
                showStatusInIcon = value;
            }
        }

        public IList<string> ImageSources
        {
            get
            {
                return ImageSourceProvider.GetInstance().ToolBarImageSources;
            }
        }

        public bool ProjectNodeVisibility
        {
            get
            {
                return projectNodeVisibility;
            }
            set
            {
                projectNodeVisibility = value;
                // Every assignment rebuilds the whole tree, even when the value is unchanged,
                // because the project node is only added inside CreateNewCollection.
                Update();
            }
        }

        public bool IsImportAllowed
        {
            get
            {
                return isImportAllowed;
            }
            set
            {
                if (isImportAllowed != value)
                {
                    isImportAllowed = value;
                    firePropertyChangedEvent("IsImportAllowed");
                }
            }
        }

        public bool IsAutoSelectAndRenameComponentsOnCreation
        {
            get
            {
                return m_isAutoSelectAndRenameComponentsOnCreation;
            }
            set
            {
                if (!m_isAutoSelectAndRenameComponentsOnCreation.Equals(value))
                {
                    m_isAutoSelectAndRenameComponentsOnCreation = value;
                    firePropertyChangedEvent("IsAutoSelectAndRenameComponentsOnCreation");
                }
            }
        }

        /// <summary>
        /// Adds a component to the model's current component and its node under the node
        /// GetParentNode resolves, which may first reset the current component to the root. With
        /// the auto option on, the new node is selected and put into edit mode.
        /// </summary>
        public void NewComponent(TreeViewItemViewModel selectedItem)
        {
            TreeViewItemViewModel node = GetParentNode(selectedItem);
            StructureComponent comp = data.CurrentComponent.AddComponent();
            TreeViewItemViewModel newNode = AddDataTreeNode(node, comp);
            if (IsAutoSelectAndRenameComponentsOnCreation)
            {
                newNode.IsSelected = true;
                newNode.IsInEditMode = true;
            }
        }

        public void NewPosition(TreeViewItemViewModel selectedItem)
        {
            // The flag spans both the model call and node creation because AddDataTreeNode reads
            // it to number the text and to select the new node.
            data.IsCreatingNewPosition = true;
            TreeViewItemViewModel node = GetParentNode(selectedItem);
            AddDataTreeNode(node, data.CurrentComponent.AddPosition());
            data.IsCreatingNewPosition = false;
        }

        public void Remove(TreeViewItemViewModel item)
        {
            Remove(item, true);
        }

        /// <summary>
        /// Cut passes false so the CheckedItems list that Copy has just filled is reused.
        /// </summary>
        private void Remove(TreeViewItemViewModel item, bool doFillCheckedItemsList)
        {
            if (doFillCheckedItemsList)
            {
                FillCheckedItemsList();
            }

            // With nothing checked, only the model's current element and the given node are
            // removed, and the given node must have a parent. Otherwise each checked item is
            // deleted from the model and from its parent node, and then the whole tree is rebuilt.
            if (CheckedItems.Count == 0)
            {
                TreeViewItemViewModel parentNode = item.Parent;
                data.DeleteCurrentElement();
                parentNode.Items.Remove(item);
            }
            else
            {
                foreach (TreeViewItemViewModel item1 in CheckedItems)
                {
                    TreeViewItemViewModel parentNode = item1.Parent;
                    data.DeleteElement(item1.Element as StructureElement);
                    parentNode.Items.Remove(item1);
                }

                CreateNewCollection();
            }
        }

        /// <summary>
        /// Walks only the nodes under posNode, so the project node is never collected.
        /// </summary>
        private void FillCheckedItemsList()
        {
            //Check for selected items
            CheckedItems.Clear();

            foreach (TreeViewItemViewModel item in posNode.Items)
            {
                FindCheckedItems(item);
            }
        }

        private void FindCheckedItems(TreeViewItemViewModel item)
        {
            // A checked node with children is taken alone and its subtree is not visited, so a
            // checked component and its checked children give one entry. Unchecked or
            // indeterminate nodes are searched further.
            if (item.IsChecked.HasValue)
            {
                if (item.IsChecked.Value)
                {
                    CheckedItems.Add(item);
                    if (item.Items.Count > 0)
                    {
                        return;
                    }
                }
            }

            foreach (TreeViewItemViewModel item1 in item.Items)
            {
                FindCheckedItems(item1);
            }
        }

        /// <summary>
        /// Deep-copies CheckedItems through binary serialization, so the pasted copies do not
        /// follow later edits to the original nodes; everything reachable from the nodes must be
        /// serializable. If serialization throws, CloneCheckedItems stays null, and Insert's
        /// null-conditional check treats that as empty.
        /// </summary>
        private void CloneCheckedItemsList()
        {
            CloneCheckedItems?.Clear();
            CloneCheckedItems = null;
            MemoryStream stream = new MemoryStream();
            BinaryFormatter formatter = new BinaryFormatter();
            formatter.Serialize(stream, CheckedItems);
            stream.Seek(0, SeekOrigin.Begin);
            CloneCheckedItems = formatter.Deserialize(stream) as IList<TreeViewItemViewModel>;
            stream.Close();
        }

        public void Copy()
        {
            FillCheckedItemsList();

            // With nothing checked the model copies its current element itself, and the
            // checked-copy list is emptied so that Insert falls back to InsertClassic.
            if (CheckedItems.Count == 0)
            {
                data.Refresh();
                data.CreateClone();
                CloneCheckedItems?.Clear();
            }
            else
            {
                CloneCheckedItemsList();
            }
        }

        public void Cut(TreeViewItemViewModel item)
        {
            // Copy runs first so the clipboard holds the elements before they are deleted.
            Copy();
            Remove(item, false);
        }

        public void Insert(TreeViewItemViewModel selectedItem)
        {
            if (CloneCheckedItems?.Count > 0)
            {
                InsertCheckItems(selectedItem);
                return;
            }

            InsertClassic(selectedItem);
        }

        private void InsertClassic(TreeViewItemViewModel selectedItem)
        {
            StructureElement copyElement = null;
            StructureComponent parentComponent = null;

            // Pastes relative to the selection when there is one and the model holds a copied
            // element; otherwise the copy goes to the root component and its node is appended to
            // posNode.
            if (selectedItem != null && data.CopyElement != null && data.SelectedElement is StructureElement)
            {
                isCopyFromClipBoard = true;

                // A selected component gets the copy as a child, and this branch adds no node
                // itself; a selected position gets the copy inserted before it in both the model
                // and the tree.
                if (selectedItem.Element is StructureComponent)
                {
                    copyElement = data.AddCopyAtCurrentComponent();
                    parentComponent = selectedItem.Element as StructureComponent;
                }
                else
                {
                    copyElement = data.InsertCopyAtCurrentElement();
                    InsertDataTreeNode(selectedItem, copyElement);
                    parentComponent = copyElement.Parent;
                }

                isCopyFromClipBoard = false;
            }
            else
            {
                isCopyFromClipBoard = true;
                TreeViewItemViewModel node = posNode;
                data.SetCurrentComponentToRoot();
                // A copied element that is neither a component nor a position is cloned but not
                // added.
                copyElement = data.CopyElement.Clone();
                if (data.CopyElement is StructureComponent)
                {
                    copyElement = data.CurrentComponent.AddComponent((StructureComponent)copyElement, true);
                    AddDataTreeNode(node, copyElement);
                }
                else if (data.CopyElement is StructurePosition)
                {
                    copyElement = data.CurrentComponent.AddPosition((StructurePosition)copyElement, true);
                    AddDataTreeNode(node, copyElement);
                }
                parentComponent = copyElement.Parent;
                isCopyFromClipBoard = false;
            }

            // Modify text of newly inserted entity
            if (copyElement != null)
            {
                // Counts siblings whose text equals the pasted text or ends with the copy marker
                // and an optional "(N)", and collects each N. iMaxCount starts at -1, so a single
                // match gives 0 and no suffix.
                int iMaxCount = -1;
                int iCurrNumber = 2;
                List<int> iNumbers = new List<int>();
                // The copy-marker part is taken by regex out of Resources.InsertCopy and is
                // followed by an optional parenthesised number anchored at the end of the text.
                string strPattern = string.Format(@"{0}( *\((?<Count>\d*)\))?$", Regex.Match(Resources.InsertCopy, @"\ *-\ *\w*(\ *\w*)*"));
                string strSuffix;

                // Check max count value in current component
                for (int i = 0; i < parentComponent.List.Count; i++)
                {
                    // Contains acts as a pre-filter; only texts that contain the pasted text are
                    // compared exactly or matched against the pattern.
                    if (parentComponent.List[i].Text.Contains(copyElement.Text))
                    {
                        if (parentComponent.List[i].Text == copyElement.Text)
                        {
                            iMaxCount++;
                        }
                        else
                        {
                            string strText = parentComponent.List[i].Text;
                            Match m = new Regex(strPattern).Match(strText);
                            if (m.Success)
                            {
                                // element is exactly in pattern "name - Copy [ (N)]"
                                iMaxCount++;

                                if (m.Groups["Count"].Length > 0)
                                {
                                    iNumbers.Add((int)Convert.ToInt16(m.Groups["Count"].Value));
                                }
                            }
                        }
                    }
                }

                // The sorted numbers are searched for the first gap: with numbers 1 and 3, index 1
                // holds 3 > 2, so 2 is reused. Without a gap the number stays at iMaxCount.
                iNumbers.Sort();

                iCurrNumber = iMaxCount;

                for (int i = 0; i < iNumbers.Count; i++)
                {
                    if (iNumbers[i] > i + 1)
                    {
                        iCurrNumber = i + 1;
                        break;
                    }
                }

                // Modify text of newly imported element
                strSuffix = string.Empty;
                // A suffix is added only when more than one sibling matched; the final text
                // formats Resources.InsertCopy with the original text and the suffix.
                if (iMaxCount > 0)
                {
                    strSuffix = string.Format(" ({0})", iCurrNumber);
                }
                copyElement.Text = string.Format(Resources.InsertCopy, copyElement.Text, strSuffix);
            }
        }

        private void InsertCheckItems(TreeViewItemViewModel selectedItem)
        {
            // Set for the whole paste so data_AddNewElement leaves the selection alone for every
            // pasted element.
            isCopyFromClipBoard = true;
            StructureComponent parentComponent = null;
            string ComparePattern = string.Format(@"{0} *( *\((?<Count>\d*)\))?$", Regex.Match(Resources.InsertCopy, @"\ *-\ *\w*(\ *\w*)*"));
            Match match = null;


            // Chooses the name of a pasted clone. Siblings named as the original text (escaped)
            // plus the copy marker and an optional number are collected, and their numbers are
            // sorted, with 0 standing for no number.
            Func<TreeViewItemViewModel, string> modifyName = (itemModel) =>
            {
                var a = parentComponent.List.OfType<StructureElement>().Where(n =>
                {
                    // The Select below reads the match stored by this Where predicate. That works
                    // because LINQ to Objects passes each element through Where and then Select
                    // before taking the next one. The name is escaped before it starts the
                    // pattern.
                    match = Regex.Match(n.Text, Regex.Escape(itemModel.Element.Text) + ComparePattern);
                    return match.Success;
                }).Select(m => match.Groups["Count"].Length == 0 ? 0 : Convert.ToInt32(match.Groups["Count"].Value)).OrderBy(k => k).ToList();

                // The first gap among all but the last sorted number is taken, otherwise count +
                // 1: numbers {0, 2} show no gap at index 0, so 3 is used.
                if (a.Count > 0)
                {
                    int iCurrNumber = a.Count + 1;
                    for (int i = 0; i < a.Count - 1; i++)
                    {
                        if (a[i] > i + 1)
                        {
                            iCurrNumber = i + 1;
                            break;
                        }
                    }
                    return string.Format(Resources.InsertCopy, itemModel.Element.Text, string.Format(" ({0})", iCurrNumber));
                }
                else if (a.Count() == 0 && parentComponent.List.OfType<StructureElement>().Where(n => n.Text.Equals(itemModel.Element.Text)).Any())
                {
                    return string.Format(Resources.InsertCopy, itemModel.Element.Text, string.Format(" ({0})", 1));
                }

                return itemModel.Element.Text;
            };

            // For a selected component each clone is appended to it. For a selected position each
            // clone is inserted at that position's current index in both the model and the tree,
            // so the clones end up before it in their original order. With no selection they go to
            // the root.
            if (selectedItem != null && data.SelectedElement is StructureElement)
            {
                if (selectedItem.Element is StructureComponent)
                {
                    parentComponent = selectedItem.Element as StructureComponent;
                    foreach (TreeViewItemViewModel item in CloneCheckedItems)
                    {
                        StructureElement elementClone = (item.Element as StructureElement).Clone();
                        elementClone.Text = modifyName(item);
                        parentComponent.Add(elementClone);
                        AddDataTreeNode(selectedItem, elementClone);
                    }
                }
                else
                {
                    parentComponent = (selectedItem.Element as StructureElement).Parent;
                    foreach (TreeViewItemViewModel item in CloneCheckedItems)
                    {
                        StructureElement elementClone = (item.Element as StructureElement).Clone();
                        elementClone.Text = modifyName(item);
                        parentComponent.Insert(parentComponent.List.IndexOf(selectedItem.Element), elementClone);
                        InsertDataTreeNode(selectedItem, elementClone);
                    }
                }
            }
            else
            {
                parentComponent = data.RootComponent;
                foreach (TreeViewItemViewModel item in CloneCheckedItems)
                {
                    StructureElement elementClone = (item.Element as StructureElement).Clone();
                    elementClone.Text = modifyName(item);
                    parentComponent.Add(elementClone);
                    AddDataTreeNode(posNode, elementClone);
                }
            }

            isCopyFromClipBoard = false;

        }

        /// <summary>
        /// The text is used as a regular expression and matched case-insensitively against every
        /// node text under posNode, depth first with parents before children; an empty text only
        /// clears the previous result.
        /// </summary>
        public void find(string text)
        {
            ClearFind();

            if (text.Length > 0)
            {
                for (int i = 0; i < posNode.Items.Count; i++)
                {
                    FindItems(posNode.Items[i], text);
                }
            }

            CountMatches = findCollection.Count;
        }

        public void ClearFind()
        {
            // Resets only when there were matches; FindIndex returns to -1 so the next
            // NextFindItem starts at the first match.
            if (CountMatches != 0)
            {
                findCollection.Clear();
                CountMatches = 0;
                FindIndex = -1;
            }
        }

        public void Update()
        {
            CreateNewCollection();
        }

        /// <summary>
        /// Resolves where a new element goes: a component node is used itself, and a position uses
        /// its parent node. Any other case falls back to posNode and resets the model's current
        /// component to the root. For example, a top-level position's parent is posNode, whose
        /// Element is null, so the root is used.
        /// </summary>
        private TreeViewItemViewModel GetParentNode(TreeViewItemViewModel item)
        {
            var node = default(TreeViewItemViewModel);

            if (item != null)
            {
                if (item.Element is StructureComponent)
                {
                    node = item;
                }
                else if (item.Element is StructurePosition)
                {
                    node = item.Parent;
                }
            }

            if (node == null)
            {
                node = posNode;
                data.SetCurrentComponentToRoot();
            }
            else if (!(node.Element is StructureComponent) & !(node.Element is StructurePosition))
            {
                node = posNode;
                data.SetCurrentComponentToRoot();
            }
            
            return node;
        }

        /// <summary>
        /// While the rebuild runs, items is null, so Items returns null if read during it.
        /// CheckedItems is cleared because the old nodes are discarded, and the three fixed nodes
        /// take image indexes 0 to 2.
        /// </summary>
        private void CreateNewCollection()
        {
            ObservableCollection<TreeViewItemViewModel> copyItems = items;
            items = null;
            copyItems.Clear();
            CheckedItems.Clear();

            if (data != null)
            {
                var posroot = new TreeViewItemViewModel(this, null, null, Resources.Projectfolder, 0, 0)
                {
                    IsCheckable = false,
                };

                posroot.IsEditable = false;
                copyItems.Add(posroot);

                if (projectNodeVisibility)
                {
                    var projectChild = new TreeViewItemViewModel(this, posroot, data.Project, Resources.Project, 1, 1)
                    {
                        IsCheckable = false,
                    };

                    projectChild.IsEditable = false;
                    posroot.Items.Add(projectChild);
                }

                // posNode is created even when the project node is hidden.
                posNode = new TreeViewItemViewModel(this, posroot, null, Resources.Positions, 2, 2);
                posNode.IsEditable = false;
                posroot.Items.Add(posNode);

                foreach (StructureElement elem in data.RootComponent.List)
                {
                    AddDataTreeNode(posNode, elem);
                }
            }

            items = copyItems;
        }

        /// <summary>
        /// Components recurse through their children. Element types other than component and
        /// position add nothing and return null.
        /// </summary>
        private TreeViewItemViewModel AddDataTreeNode(TreeViewItemViewModel parentNode, StructureElement newElement)
        {
            TreeViewItemViewModel newNode = null;
            if (newElement is StructureComponent)
            {
                newNode = new TreeViewItemViewModel(this, parentNode, newElement, newElement.Text, 3, 4);
                newNode.IsEditable = true;
                parentNode.Items.Add(newNode);
                newNode.IsSelected = data.SelectedElement != null && newElement == data.SelectedElement;

                foreach (StructureElement subElem in ((StructureComponent)newElement).List)
                {
                    AddDataTreeNode(newNode, subElem);
                }
            }
            else if (newElement is StructurePosition)
            {
                int imageIndex = 5;
                int checkedImageIndex = 6;

                if (showStatusInIcon)
                {
                    // Each status value shifts the image pair by two: Status 0 gives 7 and 8, and
                    // Status 1 gives 9 and 10.
                    imageIndex += 2 * ((int)(newElement as StructurePosition).Status + 1);
                    checkedImageIndex = imageIndex + 1;
                }

                // While a new position is being created, its text gets " (n)" when the counter is
                // above 0, the counter advances, and the node is selected.
                if (data.IsCreatingNewPosition)
                {
                    if (data.NewPositionNumber > 0)
                    {
                        newElement.Text += string.Format(" ({0})", data.NewPositionNumber);
                    }

                    data.NewPositionNumber++;
                }

                newNode = new TreeViewItemViewModel(this, parentNode, newElement, newElement.Text, imageIndex, checkedImageIndex);
                newNode.IsEditable = true;
                parentNode.Items.Add(newNode);
                newNode.IsSelected = data.IsCreatingNewPosition || (data.SelectedElement != null && newElement == data.SelectedElement);
            }

            return newNode;
        }

        /// <summary>
        /// Places the new node before atNode in atNode's parent, at atNode's current index, so
        /// atNode must have a parent. A null argument returns null.
        /// </summary>
        private TreeViewItemViewModel InsertDataTreeNode(TreeViewItemViewModel atNode, StructureElement newElement)
        {
            if (atNode == null | newElement == null)
            {
                return null;
            }

            TreeViewItemViewModel newNode = null;
            TreeViewItemViewModel parentNode = atNode.Parent;
            int index = parentNode.Items.IndexOf(atNode);

            if (newElement is StructureComponent)
            {
                newNode = new TreeViewItemViewModel(this, parentNode, newElement, newElement.Text, 3, 4);
                newNode.IsEditable = false;
                parentNode.Items.Insert(index, newNode);

                foreach (StructureElement subElem in ((StructureComponent)newElement).List)
                {
                    AddDataTreeNode(newNode, subElem);
                }
            }
            else if (newElement is StructurePosition)
            {
                int imageIndex = 5;
                int checkedImageIndex = 6;

                if (showStatusInIcon)
                {
                    imageIndex += 2 * ((int)(newElement as StructurePosition).Status + 1);
                    checkedImageIndex = imageIndex + 1;
                }

                newNode = new TreeViewItemViewModel(this, parentNode, newElement, newElement.Text, imageIndex, checkedImageIndex)
                {
                    IsEditable = true
                };
                parentNode.Items.Insert(index, newNode);
            }

            return newNode;
        }

        /// <summary>
        /// Depth-first search by reference below the given node; the node itself is not compared,
        /// and null is returned when nothing matches.
        /// </summary>
        private TreeViewItemViewModel GetDataTreeNode(TreeViewItemViewModel node, StructureElement element)
        {
            foreach (TreeViewItemViewModel nod in node.Items)
            {
                if (nod.Element == element)
                {
                    return nod;
                }

                TreeViewItemViewModel newNode = GetDataTreeNode(nod, element);
                if (newNode != null)
                {
                    return newNode;
                }
            }

            return null;
        }

        private void FindItems(TreeViewItemViewModel item, string pattern)
        {
            if (Regex.Match(item.Text, pattern, RegexOptions.IgnoreCase).Success)
            {
                findCollection.Add(item);
            }

            foreach (TreeViewItemViewModel nodeItem in item.Items)
            {
                FindItems(nodeItem, pattern);
            }
        }

        public TreeViewItemViewModel NextFindItem()
        {
            // Clamped to the last match, so calling again at the end returns the same node; with
            // no matches the index is -1 and null is returned.
            int newFindIndex = Math.Min(findIndex + 1, findCollection.Count - 1);

            if (newFindIndex > -1)
            {
                FindIndex = newFindIndex;
                SetParentExpanded(findCollection[newFindIndex]);
                return findCollection[newFindIndex];
            }

            return null;
        }

        public TreeViewItemViewModel PreviousFindItem()
        {
            // From the first match the index becomes -1, so null is returned and FindIndex stays
            // at 0.
            int newFindIndex = Math.Max(findIndex - 1, -1);

            if (newFindIndex > -1)
            {
                FindIndex = newFindIndex;
                SetParentExpanded(findCollection[newFindIndex]);
                return findCollection[newFindIndex];
            }

            return null;
        }

        /// <summary>
        /// Expands every ancestor so the returned match is visible in the tree.
        /// </summary>
        private void SetParentExpanded(TreeViewItemViewModel item)
        {
            if (item.Parent != null)
            {
                item.Parent.IsExpanded = true;
                SetParentExpanded(item.Parent);
            }
        }

        #region INotifyPropertyChanged Members
        public event PropertyChangedEventHandler PropertyChanged;

        protected void firePropertyChangedEvent(string propertyName)
        {
            if (PropertyChanged != null)
            {
                PropertyChanged(this, new PropertyChangedEventArgs(propertyName));
            }
        }
        #endregion

        #region IItemStateManager Implementation
        public void RefreshItemStates(TreeViewItemViewModel item)
        {
            // Only a call made while isUnLock is true propagates: children take the item's state,
            // then ancestors are recomputed. Calls arriving during that pass only update
            // CheckedItems.
            if (isUnLock)
            {
                isUnLock = false;
                // Relations between child and anchestor
                SetChildItemsStates(item);
                SetParentItemsStates(item);
                isUnLock = true;
            }

            // Nodes without a model element, such as the folder and positions nodes, never enter
            // CheckedItems.
            if (item.Element == null)
            {
                return;
            }

            if (item.IsChecked.HasValue && item.IsChecked.Value)
            {
                if (!CheckedItems.Contains(item))
                {
                    CheckedItems.Add(item);
                }
            }
            else
            {
                if (CheckedItems.Contains(item))
                {
                    CheckedItems.Remove(item);
                }
            }
        }

        /// <summary>
        /// A parent becomes null (indeterminate) when any of its children differs from the item,
        /// otherwise it takes the item's state. The walk repeats this for each ancestor, so one
        /// checked child among unchecked siblings makes its parent indeterminate.
        /// </summary>
        private void SetParentItemsStates(TreeViewItemViewModel item)
        {
            if (item.Parent != null)
            {
                bool bIsBoolean = false;

                for (int i = 0; i < item.Parent.Items.Count; i++)
                {
                    if (item.Parent.Items[i].IsChecked != item.IsChecked)
                    {
                        bIsBoolean = true;
                        break;
                    }
                }

                if (bIsBoolean)
                {
                    item.Parent.IsChecked = null;
                }
                else
                {
                    // Set state of the parent the same as the child
                    item.Parent.IsChecked = item.IsChecked;
                }

                SetParentItemsStates(item.Parent);
            }
        }

        /// <summary>
        /// Copies the item's state, null included, to every descendant.
        /// </summary>
        private void SetChildItemsStates(TreeViewItemViewModel item)
        {
            foreach (TreeViewItemViewModel child in item.Items)
            {
                // Change the State of CheckBox
                child.IsChecked = item.IsChecked;
                // Go trough the whole tree
                SetChildItemsStates(child);
            }
        }
        #endregion
    }
}
