using System.Windows;

namespace SellaVia.Data.WPF.ImportWizard
{
    /// <summary>
    /// Shows the components and positions read from another project file with check boxes; OK
    /// adds the checked ones to the project's root component.
    /// </summary>
    public partial class ImportWizardWindow : Window
    {
        private readonly StructureData data;
        private readonly TreeViewViewModel viewModel;

        public ImportWizardWindow(StructureComponent imported, StructureData data)
        {
            InitializeComponent();
            this.data = data;
            viewModel = new TreeViewViewModel(imported);
            DataContext = viewModel;
        }

        private void OnOkClicked(object sender, RoutedEventArgs e)
        {
            foreach (TreeViewItemViewModel item in viewModel.Items[0].Items)
            {
                AddChecked(item, data.RootComponent);
            }
            DialogResult = true;
        }

        /// <summary>
        /// A checked position is copied; a checked or mixed component is copied with its checked
        /// part.
        /// </summary>
        private static void AddChecked(TreeViewItemViewModel item, StructureComponent target)
        {
            if (item.IsChecked == false)
            {
                return;
            }
            if (item.Element is StructurePosition)
            {
                target.Add(item.Element.Clone());
                return;
            }
            StructureComponent component = new StructureComponent { Text = item.Element.Text, Comment = ((StructureComponent)item.Element).Comment };
            target.Add(component);
            foreach (TreeViewItemViewModel child in item.Items)
            {
                AddChecked(child, component);
            }
        }
    }
}
