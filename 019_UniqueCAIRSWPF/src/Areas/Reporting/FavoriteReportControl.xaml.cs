/*
 * Shows favorite reports and views, lets them be reordered by drag-and-drop or by move up and move
 * down actions, and opens an entry on a click or on Enter. The entries are ReportItemViewModel
 * objects in the FavoriteList of the ReportMenuViewModel supplied through the ViewModel dependency
 * property. Opening an entry goes through ProcessItem, which asks the view model either to
 * generate a report or to show a view, depending on the entry's kind.
 */
using System.Windows;
using System.Windows.Controls;
using System.Windows.Input;
using Unique.CAIRS.WPF.Areas.Menu;
using static Unique.CAIRS.WPF.Element.OrderedItemOptionControl;
using Unique.CAIRS.WPF.Util;

namespace Unique.CAIRS.WPF.Areas.Reporting
{
    public partial class FavoriteReportControl : UserControl
    {
        #region Dependency Properties

        /// <summary>
        /// Registered with default metadata, so ViewModel is null until the host sets or binds it,
        /// and every handler that uses it depends on that.
        /// </summary>
        public static readonly DependencyProperty ViewModelProperty = DependencyProperty.Register("ViewModel", typeof(ReportMenuViewModel), typeof(FavoriteReportControl), new PropertyMetadata());
        #endregion

        public FavoriteReportControl()
        {
            InitializeComponent();
        }

        private void btnView_Click(object sender, RoutedEventArgs e)
        {
            ManageReportItemClicked(sender);
        }

        private void ManageReportItemClicked(object sender)
        {
            var reportItem = GetItemFromSender(sender);
            ProcessItem(reportItem);
        }

        private ReportItemViewModel GetItemFromSender(object sender)
        {
            if (sender is ReportItemViewModel reportItem) { return reportItem; }
            return (sender as FrameworkElement)?.DataContext as ReportItemViewModel;
        }

        internal void FocusOnViewList()
        {
            lstFavorite.Focus();

            if (lstFavorite.SelectedItem == null && lstFavorite.HasItems)
            {
                lstFavorite.SelectedItem = lstFavorite.Items[0];
            }
            var selectedItem = lstFavorite.SelectedItem;
            if (selectedItem != null)
            {
                // The container is null when the item has not been generated yet; the list itself
                // still has focus then.
                if (!(lstFavorite.ItemContainerGenerator.ContainerFromItem(selectedItem) is ListBoxItem lstItem)) { return; }
                lstItem.Focus();
            }
        }


        public ReportMenuViewModel ViewModel
        {
            get { return (ReportMenuViewModel)GetValue(ViewModelProperty); }
            set { SetValue(ViewModelProperty, value); }
        }

        public NavSettingsViewModel Settings => NavSettingsViewModel.Instance;

        private void optDrap_AfterDragDropEvent(object sender, AfterDragDropEventArgs e)
        {
            // The drag-and-drop element finishes the move by applying it to FavoriteList, so the
            // new order lives in the view model.
            e.CompleteDrop(ViewModel.FavoriteList);
        }

        private void optDrap_MoveUp(object sender, RoutedEventArgs e)
        {
            var item = GetItemFromSender(sender);
            if (item == null) { return; }
            ListManager.MoveItemUp(ViewModel.FavoriteList, item);
        }

        private void optDrap_MoveDown(object sender, RoutedEventArgs e)
        {
            var item = GetItemFromSender(sender);
            if (item == null) { return; }
            ListManager.MoveItemDown(ViewModel.FavoriteList, item);
        }

        private void lstFavorite_KeyUp(object sender, KeyEventArgs e)
        {
            // Enter combined with Alt or Control is left to other handlers instead of opening the
            // entry.
            if (Keyboard.Modifiers.HasFlag(ModifierKeys.Alt)) { return; }
            if (Keyboard.Modifiers.HasFlag(ModifierKeys.Control)) { return; }
            if (e.Key == Key.Return)
            {
                var item = GetItemFromSender(lstFavorite.SelectedItem);
                ProcessItem(item);
                e.Handled = true;
            }
        }

        private void ProcessItem(ReportItemViewModel item)
        {
            if (item == null) { return; }
            if (item.IsReport)
            {
                ViewModel.ManageReportActionClicked(item, Action.GenerateReport);
            }
            else
            {
                // Entries that are not reports are views: the args carry GenerateView with the
                // entry in View, and they go through OnReportActionClicked rather than
                // ManageReportActionClicked.
                var args = new ReportActionArgs(Action.GenerateView, null);
                args.View = item;
                ViewModel.OnReportActionClicked(args);
            }
        }
    }
}
