/*
 * Lets a user open and reorder favorite report entries. Clicks, Enter presses and move commands
 * each resolve a ReportItemViewModel and then act through the ReportMenuViewModel held in the
 * ViewModel dependency property. Opening goes through ProcessItem, while moves and drops rearrange
 * that view model's FavoriteList via Util.ListManager or the drag-drop event args.
 */
using System;

using System.Windows;
using System.Windows.Controls;

using Unique.CAIRS.WPF.Areas.Reporting;
using Unique.CAIRS.WPF.Element;
using Unique.CAIRS.WPF.Areas.Menu;

namespace Unique.CAIRS.WPF.Areas.Reporting
{
    /// <summary>
    /// Interaction logic for FavoriteReportItemControl.xaml
    /// </summary>
    public partial class FavoriteReportItemControl : UserControl
    {
        public FavoriteReportItemControl()
        {
            InitializeComponent();
        }

        private void btnView_Click(object sender, RoutedEventArgs e)
        {
            ManageReportItemClicked(sender);
        }

        private void ManageReportItemClicked(object sender)
        {
            var item = GetItemFromSender(sender);
            ProcessItem(item);
        }

        /// <summary>
        /// Accepts either the item itself or an element whose DataContext is the item; any other
        /// sender, including null, yields null, which callers treat as nothing to do.
        /// </summary>
        private ReportItemViewModel GetItemFromSender(object sender)
        {
            var report = sender as ReportItemViewModel;
            if (report != null) return report;

            return (sender as FrameworkElement)?.DataContext as ReportItemViewModel;
        }

        /// <summary>
        /// A dependency property, so it can be bound in markup independently of DataContext.
        /// </summary>
        public ReportMenuViewModel ViewModel
        {
            get { return (ReportMenuViewModel)GetValue(ViewModelProperty); }
            set { SetValue(ViewModelProperty, value); }
        }
        public static readonly DependencyProperty ViewModelProperty =
            DependencyProperty.Register("ViewModel", typeof (ReportMenuViewModel), typeof (FavoriteReportItemControl), new PropertyMetadata());


        public NavSettingsViewModel Settings
        {
            get { return NavSettingsViewModel.Instance; }
        }

        private void optDrap_AfterDragDropEvent(object sender, OrderedItemOptionControl.AfterDragDropEventArgs e)
        {
            e.CompleteDrop(ViewModel.FavoriteList);
        }

        private void optDrap_MoveUp(object sender, RoutedEventArgs e)
        {
            var item = GetItemFromSender(sender);
            if (item == null) return;

            Util.ListManager.MoveItemUp(ViewModel.FavoriteList, item);
        }

        private void optDrap_MoveDown(object sender, RoutedEventArgs e)
        {
            var item = GetItemFromSender(sender);
            if (item == null) return;

            Util.ListManager.MoveItemDown(ViewModel.FavoriteList, item);
        }

        private void lstFavorite_KeyUp(object sender, System.Windows.Input.KeyEventArgs e)
        {
            // Enter with Alt or Ctrl held is left alone; a plain or Shift+Enter opens the item.
            if ((System.Windows.Input.Keyboard.Modifiers & System.Windows.Input.ModifierKeys.Alt) > 0) return;
            if ((System.Windows.Input.Keyboard.Modifiers & System.Windows.Input.ModifierKeys.Control) > 0) return;

            if (e.Key == System.Windows.Input.Key.Return)
            {
                // The item is resolved from this control's own DataContext, not from the key event
                // source, and Handled stops further handling of this Enter.
                var item = GetItemFromSender(this.DataContext);
                ProcessItem(item);
                e.Handled = true;
            }
        }

        /// <summary>
        /// Reports are generated through ManageReportActionClicked; any other item is treated as a
        /// view and raised as a GenerateView action with View set to it. A null item is ignored.
        /// </summary>
        private void ProcessItem(ReportItemViewModel item)
        {
            if (item == null) return;
            
            if (item.IsReport)
            {
                ViewModel.ManageReportActionClicked(item, Unique.CAIRS.WPF.Areas.Reporting.Action.GenerateReport);
            }
            else
            {
                ReportActionArgs args = new ReportActionArgs(Unique.CAIRS.WPF.Areas.Reporting.Action.GenerateView, null);
                args.View = item;
                ViewModel.OnReportActionClicked(args);
            }
        }
    }
}
