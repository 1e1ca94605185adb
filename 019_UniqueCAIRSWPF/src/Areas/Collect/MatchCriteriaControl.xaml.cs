/*
 * Handles the criteria grid for the selected line of the selected pattern in a
 * MatchSourceViewModel held as the DataContext. Row handlers take the row's MatchCriteriaViewModel
 * from the sender, then act on it or on its parent's CriteriaList. Every reordering path
 * (drag-drop, move up, move down) ends with RenumberSort, so the line renumbers its criteria after
 * the order changes. The add button and the key shortcut share AddNewRecord, and errors from
 * adding or sorting are shown through Message.ShowError instead of leaving the handler.
 */
using System;
using System.Timers;
using System.Windows;
using System.Windows.Controls;
using System.Windows.Input;
using System.Windows.Threading;
using static Unique.CAIRS.WPF.Element.OrderedItemOptionControl;
using Unique.CAIRS.WPF.Util;
using Unique.Framework.Collect;

namespace Unique.CAIRS.WPF.Areas.Collect
{
    /// <summary>
    /// Interaction logic for MatchCriteriaControl.xaml
    /// </summary>
    public partial class MatchCriteriaControl : UserControl
    {
        /// <summary>
        /// Constructs the Control.
        /// </summary>
        public MatchCriteriaControl()
        {
            InitializeComponent();
        }
        public MatchSourceViewModel ViewModel
        {
            get { return (MatchSourceViewModel)DataContext; }
            set { DataContext = value; }
        }
        private MatchCriteriaViewModel GetSelectionFromSender(object sender)
        {
            return (sender as Control).DataContext as MatchCriteriaViewModel;
        }
        private void btnAdd_Click(object sender, RoutedEventArgs e)
        {
            AddNewRecord();
        }
        private void cntRecordAction_Delete(object sender, RoutedEventArgs e)
        {
            var model = GetSelectionFromSender(sender);
            // Delete only toggles the flag, so a second click on the same row clears the mark
            // again.
            model.IsDeleted = !model.IsDeleted;
        }
        private void cntRecordAction_AfterDragDropEvent(object sender, AfterDragDropEventArgs e)
        {
            var options = ViewModel.SelectedPattern?.SelectedLine?.CriteriaList;
            // With no selected pattern or line there is no target list, so the drop is not
            // completed and nothing is renumbered.
            if (options == null) return;
            e.CompleteDrop(options);
            RenumberSort();
        }
        private void cntRecordAction_MoveUp(object sender, RoutedEventArgs e)
        {
            var model = GetSelectionFromSender(sender);
            ListManager.MoveItemUp(model.Parent.CriteriaList, model);
            RenumberSort();
        }

        private void cntRecordAction_MoveDown(object sender, RoutedEventArgs e)
        {
            var model = GetSelectionFromSender(sender);
            ListManager.MoveItemDown(model.Parent.CriteriaList, model);
            RenumberSort();
        }

        private void RenumberSort()
        {
            // The null-conditional links make this do nothing when no view model, pattern or line
            // is selected.
            ViewModel?.SelectedPattern?.SelectedLine?.RenumberCriteriaSort();
        }
        private void cntMain_KeyUp(object sender, KeyEventArgs e)
        {
            if (KeyManager.IsKeyPressed(e, Key.A, true, true))
            {
                AddNewRecord();
            }
        }
        private void AddNewRecord()
        {
            try
            {
                ViewModel.AddCriteria();
            }
            catch (System.Exception ex)
            {
                Message.ShowError(ex);
            }
        }
        private void btnTransferInto_Click(object sender, RoutedEventArgs e)
        {
            var model = GetSelectionFromSender(sender);
            ViewModel.TransferRawDataProperties(model);
        }

        private void grdData_Sorting(object sender, DataGridSortingEventArgs e)
        {
            try
            {
                // Marking the event handled first stops the DataGrid's own sort, so the order
                // comes only from SortCriteriaList, keyed on the clicked column's header; with no
                // line selected nothing is sorted.
                e.Handled = true;
                var line = ViewModel?.SelectedPattern?.SelectedLine;
                if (line == null) return;
                line.SortCriteriaList(e.Column.Header);
            }
            catch (System.Exception ex)
            {
                Message.ShowError(ex);
            }
        }
    }
}
