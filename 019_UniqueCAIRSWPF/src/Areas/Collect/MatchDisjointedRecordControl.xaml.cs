/*
 * Handles the grid of disjointed records kept directly in the DisjointedList of a
 * MatchSourceViewModel held as the DataContext. Row handlers take the row's
 * MatchDisjointedViewModel from the sender's DataContext to copy it, toggle its delete mark or
 * move it within its parent's DisjointedList. Each reorder path ends with RenumberDisjointedSort,
 * so the numbering follows the new order. The button and a key shortcut share AddNewRecord, and
 * failures in adding or copying go to Message.ShowError.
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
    /// Interaction logic for MatchDisjointedRecordControl.xaml
    /// </summary>
    public partial class MatchDisjointedRecordControl : UserControl
    {
        /// <summary>
        /// Constructs the Control.
        /// </summary>
        public MatchDisjointedRecordControl()
        {
            InitializeComponent();
        }
        public MatchSourceViewModel ViewModel
        {
            get { return (MatchSourceViewModel)DataContext; }
            set { DataContext = value; }
        }
        private MatchDisjointedViewModel GetSelectionFromSender(object sender)
        {
            return (sender as Control).DataContext as MatchDisjointedViewModel;
        }
        private void grdData_Sorting(object sender, DataGridSortingEventArgs e)
        {
            // Handling the event first stops the DataGrid's own sort; the clicked column's header
            // is then passed to the view model's SortPatternList.
            e.Handled = true;
            ViewModel.SortPatternList(e.Column.Header);
        }
        private void btnAdd_Click(object sender, RoutedEventArgs e)
        {
            AddNewRecord();
        }
        private void cntRecordAction_Add(object sender, RoutedEventArgs e)
        {
            try
            {
                var model = GetSelectionFromSender(sender);
                // The clicked row is handed to CopyDisjointed as the record to copy.
                ViewModel.CopyDisjointed(model);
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
            var options = ViewModel.DisjointedList;
            // A null DisjointedList leaves the drop incomplete and skips renumbering.
            if (options == null) return;
            e.CompleteDrop(options);
            RenumberSort();
        }

        private void cntRecordAction_MoveUp(object sender, RoutedEventArgs e)
        {
            var model = GetSelectionFromSender(sender);
            ListManager.MoveItemUp(model.Parent.DisjointedList, model);
            RenumberSort();
        }

        private void cntRecordAction_MoveDown(object sender, RoutedEventArgs e)
        {
            var model = GetSelectionFromSender(sender);
            ListManager.MoveItemDown(model.Parent.DisjointedList, model);
            RenumberSort();
        }

        private void RenumberSort()
        {
            ViewModel.RenumberDisjointedSort();
        }
        private void cntMain_KeyUp(object sender, KeyEventArgs e)
        {
            // Only Key.A, checked with both flags true, adds a record, and only on key release.
            if (KeyManager.IsKeyPressed(e, Key.A, true, true))
            {
                AddNewRecord();
            }
        }
        private void AddNewRecord()
        {
            try
            {
                ViewModel.AddDisjointed();
            }
            catch (System.Exception ex)
            {
                Message.ShowError(ex);
            }
        }
    }
}
