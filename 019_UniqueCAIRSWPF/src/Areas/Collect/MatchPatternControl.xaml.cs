/*
 * Handles the top-level pattern grid of a MatchSourceViewModel held as the DataContext. Row
 * handlers take the row's MatchPatternViewModel from the sender to copy it, toggle its delete mark
 * or move it within its parent's PatternList. Each reorder path ends with RenumberPatternSort on
 * the view model. The add button and a key shortcut share AddNewRecord, and adding and copying
 * report failures through Message.ShowError.
 */
using System;
using System.Windows;
using System.Windows.Controls;
using System.Windows.Input;
using static Unique.CAIRS.WPF.Element.OrderedItemOptionControl;
using Unique.CAIRS.WPF.Util;
using Unique.Framework.Collect;

namespace Unique.CAIRS.WPF.Areas.Collect
{
    /// <summary>
    /// Interaction logic for MatchPatternControl.xaml
    /// </summary>
    public partial class MatchPatternControl : UserControl
    {
        /// <summary>
        /// Constructs the Control.
        /// </summary>
        public MatchPatternControl()
        {
            InitializeComponent();
        }
        public MatchSourceViewModel ViewModel
        {
            get { return (MatchSourceViewModel)DataContext; }
            set { DataContext = value; }
        }
        private void btnAdd_Click(object sender, RoutedEventArgs e)
        {
            AddNewRecord();
        }
        private MatchPatternViewModel GetSelectionFromSender(object sender)
        {
            return (sender as Control).DataContext as MatchPatternViewModel;
        }
        private void cntRecordAction_Delete(object sender, RoutedEventArgs e)
        {
            var model = GetSelectionFromSender(sender);
            // Toggling means a second delete on the same row clears the mark.
            model.IsDeleted = !model.IsDeleted;
        }
        private void cntRecordAction_AfterDragDropEvent(object sender, AfterDragDropEventArgs e)
        {
            var options = ViewModel.PatternList;
            // A null PatternList leaves the drop incomplete and skips renumbering.
            if (options == null) return;
            e.CompleteDrop(options);
            ViewModel.RenumberPatternSort();
        }
        private void cntRecordAction_MoveUp(object sender, RoutedEventArgs e)
        {
            var model = GetSelectionFromSender(sender);
            ListManager.MoveItemUp(model.Parent.PatternList, model);
            ViewModel.RenumberPatternSort();
        }
        private void cntRecordAction_MoveDown(object sender, RoutedEventArgs e)
        {
            var model = GetSelectionFromSender(sender);
            ListManager.MoveItemDown(model.Parent.PatternList, model);
            ViewModel.RenumberPatternSort();
        }
        private void cntMain_KeyUp(object sender, KeyEventArgs e)
        {
            // Only Key.A, checked with both flags true, adds a pattern, and only on key release.
            if (KeyManager.IsKeyPressed(e, Key.A, true, true))
            {
                AddNewRecord();
            }
        }
        private void AddNewRecord()
        {
            try
            {
                ViewModel.AddPattern();
            }
            catch (System.Exception ex)
            {
                Message.ShowError(ex);
            }
        }
        private void cntRecordAction_Add(object sender, RoutedEventArgs e)
        {
            try
            {
                var model = GetSelectionFromSender(sender);
                // The clicked row is handed to CopyPattern as the pattern to copy.
                ViewModel.CopyPattern(model);
            }
            catch (System.Exception ex)
            {
                Message.ShowError(ex);
            }
        }
        private void grdData_Sorting(object sender, DataGridSortingEventArgs e)
        {
            // Handling the event first suppresses the DataGrid's own sort; the order comes from
            // SortPatternList, keyed on the clicked column's header.
            e.Handled = true;
            ViewModel.SortPatternList(e.Column.Header);
        }
    }
}
