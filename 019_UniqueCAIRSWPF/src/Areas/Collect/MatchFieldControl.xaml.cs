/*
 * Handles the field grid of the selected pattern in a MatchSourceViewModel held as the
 * DataContext. Fields are added one at a time or all at once, and each add is wrapped so errors
 * reach Message.ShowError. Row handlers take the row's MatchFieldViewModel from the sender to
 * toggle its delete mark, move it in its parent's FieldList or pass it to
 * TransferRawDataProperties. Every reorder path ends with RenumberFieldSort on the selected
 * pattern, and column clicks sort through SortFieldList instead of the grid.
 */
using System;
using System.Timers;
using System.Windows;
using System.Windows.Controls;
using System.Windows.Threading;
using static Unique.CAIRS.WPF.Element.OrderedItemOptionControl;
using Unique.CAIRS.WPF.Util;
using Unique.Framework.Collect;

namespace Unique.CAIRS.WPF.Areas.Collect
{
    /// <summary>
    /// Interaction logic for MatchFieldControl.xaml
    /// </summary>
    public partial class MatchFieldControl : UserControl
    {
        /// <summary>
        /// Constructs the Control.
        /// </summary>
        public MatchFieldControl()
        {
            InitializeComponent();
        }
        public MatchSourceViewModel ViewModel
        {
            get { return (MatchSourceViewModel)DataContext; }
            set { DataContext = value; }
        }
        private MatchFieldViewModel GetSelectionFromSender(object sender)
        {
            return (sender as Control).DataContext as MatchFieldViewModel;
        }
        private void btnAdd_Click(object sender, RoutedEventArgs e)
        {
            try
            {
                ViewModel.AddField();
            }
            catch (System.Exception ex)
            {
                Message.ShowError(ex);
            }
        }
        private void btnAddAll_Click(object sender, RoutedEventArgs e)
        {
            try
            {
                ViewModel.AddAllFields();
            }
            catch (System.Exception ex)
            {
                Message.ShowError(ex);
            }
        }
        private void cntRecordAction_Delete(object sender, RoutedEventArgs e)
        {
            var model = GetSelectionFromSender(sender);
            // Toggling means a second delete on the same row clears the mark.
            model.IsDeleted = !model.IsDeleted;
        }
        private void cntRecordAction_AfterDragDropEvent(object sender, AfterDragDropEventArgs e)
        {
            var options = ViewModel.SelectedPattern?.FieldList;
            // Without a selected pattern there is no FieldList, so the drop stays incomplete and
            // nothing is renumbered.
            if (options == null) return;
            e.CompleteDrop(options);
            RenumberSort();
        }

        private void cntRecordAction_MoveUp(object sender, RoutedEventArgs e)
        {
            var model = GetSelectionFromSender(sender);
            ListManager.MoveItemUp(model.Parent.FieldList, model);
            RenumberSort();
        }

        private void cntRecordAction_MoveDown(object sender, RoutedEventArgs e)
        {
            var model = GetSelectionFromSender(sender);
            ListManager.MoveItemDown(model.Parent.FieldList, model);
            RenumberSort();
        }
        private void RenumberSort()
        {
            ViewModel.SelectedPattern.RenumberFieldSort();
        }
        private void grdData_Sorting(object sender, DataGridSortingEventArgs e)
        {
            // This is set before the pattern check, so the grid's own sort is suppressed even when
            // no pattern is selected and nothing gets sorted.
            e.Handled = true;
            if (ViewModel.SelectedPattern == null) return;
            ViewModel.SelectedPattern.SortFieldList(e.Column.Header);
        }
        private void btnTransferInto_Click(object sender, RoutedEventArgs e)
        {
            var model = GetSelectionFromSender(sender);
            // The clicked row's field is passed on to the view model.
            ViewModel.TransferRawDataProperties(model);
        }
    }
}
