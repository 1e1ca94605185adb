/*
 * Lets the user edit a match source's collect associations. The add button asks the bound
 * MatchSourceViewModel to append one, and a row's delete action removes that row's item from its
 * own match's CollectAssocList.
 */
namespace Unique.CAIRS.WPF.Areas.Collect
{
    using System.Windows;
    using System.Windows.Controls;

    using Unique.Framework.Collect;
    using Unique.Utilities;

    /// <summary>
    /// Interaction logic for MatchCollectAssoc.xaml
    /// </summary>
    public partial class MatchCollectAssocControl : UserControl
    {
        public MatchCollectAssocControl()
        {
            this.InitializeComponent();
        }

        public MatchSourceViewModel ViewModel
        {
            get
            {
                return (MatchSourceViewModel)this.DataContext;
            }

            set
            {
                this.DataContext = value;
            }
        }

        private void btnAdd_Click(object sender, RoutedEventArgs e)
        {
            this.ViewModel.AddCollectAssoc();
        }

        /// <summary>
        /// Finds the row item through the DataContext of the element that raised the event, and
        /// yields null when that context is not a CollectSourceAssocViewModel.
        /// </summary>
        private CollectSourceAssocViewModel GetSelectionFromSender(object sender)
        {
            return (sender as Control).DataContext as CollectSourceAssocViewModel;
        }

        private void cntRecordAction_Delete(object sender, RoutedEventArgs e)
        {
            var ca = this.GetSelectionFromSender(sender);
            // The item leaves the list at once, without the deleted flag the other match editors
            // toggle.
            ca.Match.CollectAssocList.Remove(ca);
        }
    }
}
