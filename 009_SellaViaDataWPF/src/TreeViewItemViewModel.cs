using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.ComponentModel;

namespace SellaVia.Data.WPF
{
    /// <summary>
    /// One node of the project explorer and import wizard trees: the project folder, the project,
    /// Positions, or a component or position of the data. A change of IsChecked goes to the
    /// tree's manager, which passes it on to children and parents. Serializable, so the explorer
    /// can deep-copy checked nodes; the manager and event handlers are not copied.
    /// </summary>
    [Serializable]
    public class TreeViewItemViewModel : INotifyPropertyChanged
    {
        [field: NonSerialized]
        public event PropertyChangedEventHandler PropertyChanged;

        [NonSerialized]
        private Action<TreeViewItemViewModel> refreshItemStates;
        private readonly ObservableCollection<TreeViewItemViewModel> items = new ObservableCollection<TreeViewItemViewModel>();
        private readonly int imageIndex;
        private readonly int checkedImageIndex;
        private DataElement element;
        private string text;
        private bool? isChecked = false;
        private bool isCheckable = true;
        private bool isEditable;
        private bool isInEditMode;
        private bool isSelected;
        private bool isExpanded;

        /// <param name="imageIndex">Index into the tree view image sources for the node.</param>
        /// <param name="checkedImageIndex">The image index while the node is selected.</param>
        internal TreeViewItemViewModel(IItemStateManager manager, TreeViewItemViewModel parent, DataElement element, string text, int imageIndex, int checkedImageIndex)
            : this(parent, element, text, imageIndex, checkedImageIndex, false)
        {
            refreshItemStates = manager.RefreshItemStates;
        }

        internal TreeViewItemViewModel(ImportWizard.IItemStateManager manager, TreeViewItemViewModel parent, DataElement element, string text, int imageIndex, int checkedImageIndex, bool isChecked)
            : this(parent, element, text, imageIndex, checkedImageIndex, isChecked)
        {
            refreshItemStates = manager.RefreshItemStates;
        }

        private TreeViewItemViewModel(TreeViewItemViewModel parent, DataElement element, string text, int imageIndex, int checkedImageIndex, bool isChecked)
        {
            Parent = parent;
            this.element = element;
            this.text = text;
            this.imageIndex = imageIndex;
            this.checkedImageIndex = checkedImageIndex;
            this.isChecked = isChecked;
        }

        public TreeViewItemViewModel Parent { get; private set; }

        public ObservableCollection<TreeViewItemViewModel> Items
        {
            get { return items; }
        }

        /// <summary>
        /// The component or position of the node; null for the folder and Positions nodes and for
        /// the project node, whose data (the project) is no element of the component tree.
        /// </summary>
        public StructureElement Element
        {
            get { return element as StructureElement; }
            set { element = value; firePropertyChanged("Element"); }
        }

        /// <summary>
        /// The name shown; a name edited in the tree is also the element's new name.
        /// </summary>
        public string Text
        {
            get { return text; }
            set
            {
                text = value;
                if (element != null)
                {
                    element.Text = value;
                }
                firePropertyChanged("Text");
            }
        }

        /// <summary>
        /// Null is the mixed state of a node whose children differ.
        /// </summary>
        public bool? IsChecked
        {
            get { return isChecked; }
            set
            {
                if (isChecked != value)
                {
                    isChecked = value;
                    firePropertyChanged("IsChecked");
                    refreshItemStates?.Invoke(this);
                }
            }
        }

        public bool IsCheckable
        {
            get { return isCheckable; }
            set { isCheckable = value; firePropertyChanged("IsCheckable"); }
        }

        public bool IsEditable
        {
            get { return isEditable; }
            set { isEditable = value; firePropertyChanged("IsEditable"); }
        }

        /// <summary>
        /// True while the name is being edited in the tree.
        /// </summary>
        public bool IsInEditMode
        {
            get { return isInEditMode; }
            set { isInEditMode = value; firePropertyChanged("IsInEditMode"); }
        }

        public bool IsSelected
        {
            get { return isSelected; }
            set { isSelected = value; firePropertyChanged("IsSelected"); firePropertyChanged("ImageSource"); }
        }

        public bool IsExpanded
        {
            get { return isExpanded; }
            set { isExpanded = value; firePropertyChanged("IsExpanded"); }
        }

        /// <summary>
        /// Pack URI of the node's icon; null where the index lies beyond the image list.
        /// </summary>
        public string ImageSource
        {
            get
            {
                IList<string> sources = ImageSourceProvider.GetInstance().TreeViewImageSources;
                int index = isSelected ? checkedImageIndex : imageIndex;
                return index < sources.Count ? sources[index] : null;
            }
        }

        private void firePropertyChanged(string propertyName)
        {
            PropertyChanged?.Invoke(this, new PropertyChangedEventArgs(propertyName));
        }
    }
}
