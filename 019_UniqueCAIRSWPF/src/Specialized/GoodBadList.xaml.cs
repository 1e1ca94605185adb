/*
 * Shows a list of GoodBadItemModel entries by binding the inner list to the control's DataContext
 * whenever that changes.
 */
using System.Windows.Controls;

namespace Unique.CAIRS.WPF.Specialized
{
    /// <summary>
    /// Interaction logic for GoodBadList.xaml
    /// </summary>
    public partial class GoodBadList : UserControl
    {
        public GoodBadList()
        {
            InitializeComponent();
            this.DataContextChanged += GoodBadList_DataContextChanged;
        }

        private void GoodBadList_DataContextChanged(object sender, System.Windows.DependencyPropertyChangedEventArgs e)
        {
            // A DataContext of any other type yields null, which clears the list.
            this.lstItems.ItemsSource = this.DataContext as System.Collections.ObjectModel.ObservableCollection<Model.GoodBadItemModel>;
        }
    }
}
