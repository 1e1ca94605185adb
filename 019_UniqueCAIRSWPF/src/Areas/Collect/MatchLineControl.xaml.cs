/*
 * Handles the line grid of the selected pattern in a MatchSourceViewModel held as the DataContext.
 * Row handlers take the row's MatchLineViewModel from the sender to toggle its delete mark or move
 * it within its parent's LineList. Every reorder path ends with RenumberLineSort on the selected
 * pattern. The add button and a key shortcut share AddNewRecord, and errors from adding or sorting
 * are shown through Message.ShowError.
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
    /// Interaction logic for MatchLineControl.xaml
    /// </summary>
    public partial class MatchLineControl : UserControl
    {
        /// <summary>
        /// Constructs the Control.
        /// </summary>
        public MatchLineControl()
        {
            InitializeComponent();
        }
        public MatchSourceViewModel ViewModel
        {
            get { return (MatchSourceViewModel)DataContext; }
            set { DataContext = value; }
        }
        private MatchLineViewModel GetSelectionFromSender(object sender)
        {
            return (sender as Control).DataContext as MatchLineViewModel;
        }

        private void btnAdd_Click(object sender, RoutedEventArgs e)
        {
            AddNewRecord();
        }

        private void cntRecordAction_Delete(object sender, RoutedEventArgs e)
        {
            var model = GetSelectionFromSender(sender);
            // Toggling means a second delete on the same row clears the mark.
            model.IsDeleted = !model.IsDeleted;
        }

        private void cntRecordAction_AfterDragDropEvent(object sender, AfterDragDropEventArgs e)
        {
            var options = ViewModel.SelectedPattern?.LineList;
            // Without a selected pattern there is no LineList, so the drop stays incomplete and
            // nothing is renumbered.
            if (options == null) return;
            e.CompleteDrop(options);
            RenumberSort();
        }

        private void cntRecordAction_MoveUp(object sender, RoutedEventArgs e)
        {
            var model = GetSelectionFromSender(sender);
            ListManager.MoveItemUp(model.Parent.LineList, model);
            RenumberSort();
        }

        private void cntRecordAction_MoveDown(object sender, RoutedEventArgs e)
        {
            var model = GetSelectionFromSender(sender);
            ListManager.MoveItemDown(model.Parent.LineList, model);
            RenumberSort();
        }

        private void RenumberSort()
        {
            ViewModel.SelectedPattern.RenumberLineSort();
        }
        private void cntMain_KeyUp(object sender, KeyEventArgs e)
        {
            // Only Key.A, checked with both flags true, adds a line, and only on key release.
            if (KeyManager.IsKeyPressed(e, Key.A, true, true))
            {
                AddNewRecord();
            }
        }
        private void AddNewRecord()
        {
            try
            {
                ViewModel.AddLine();
            }
            catch (System.Exception ex)
            {
                Message.ShowError(ex);
            }
        }
        private void grdData_Sorting(object sender, DataGridSortingEventArgs e)
        {
            try
            {
                // Handling the event first suppresses the DataGrid's own sort, so the order comes
                // only from SortLineList, keyed on the clicked header; with no selected pattern
                // nothing is sorted.
                e.Handled = true;
                if (ViewModel.SelectedPattern == null) return;
                ViewModel.SelectedPattern.SortLineList(e.Column.Header);
            }
            catch (System.Exception ex)
            {
                Message.ShowError(ex);
            }
        }
    }
}
