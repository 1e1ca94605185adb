/*
 * Edits the ordered criteria of one indirect field, bound to a MatchIndirectFieldViewModel. Row
 * actions toggle a criterion's deleted flag, move it up or down, copy it, or finish a drag-drop.
 * Each reordering path then asks the view model to renumber the criteria sort values, so the
 * stored order follows the list position. Errors from renumbering and copying are shown to the
 * user in an error message rather than thrown.
 */
namespace Unique.CAIRS.WPF.Areas.Collect
{
    using System.Windows;
    using System.Windows.Controls;
    using System.Windows.Input;

    using Unique.CAIRS.WPF.Util;
    using Unique.Framework.Collect;
    using Unique.Utilities;

    /// <summary>
    /// Interaction logic for MatchIndirectCriteriaControl.xaml
    /// </summary>
    public partial class MatchIndirectCriteriaControl : UserControl
    {
        public MatchIndirectCriteriaControl()
        {
            this.InitializeComponent();
        }

        public MatchIndirectFieldViewModel ViewModel
        {
            get
            {
                return (MatchIndirectFieldViewModel)this.DataContext;
            }
        }

        /// <summary>
        /// Row actions find their criterion through the DataContext of the element that raised the
        /// event, which gives null when it holds another type.
        /// </summary>
        private MatchIndirectCriteriaViewModel GetSelectionFromSender(object sender)
        {
            return (sender as Control).DataContext as MatchIndirectCriteriaViewModel;
        }

        private void cntMain_KeyUp(object sender, KeyEventArgs e)
        {
     
        }

        private void btnTransferInto_Click(object sender, RoutedEventArgs e)
        {
            
        }

        private void cntRecordAction_Delete(object sender, RoutedEventArgs e)
        {
            var ca = this.GetSelectionFromSender(sender);
            // Toggles rather than removes, so a second delete on the same row restores it.
            ca.IsDeleted = !ca.IsDeleted;
        }

        private void cntRecordAction_MoveUp(object sender, RoutedEventArgs e)
        {
            var ca = this.GetSelectionFromSender(sender);
            ListManager.MoveItemUp(ca.Parent.CriteriaList, ca);
            // Renumbering must follow the move so that the sort values match the new positions.
            this.RenumberSort();
        }

        private void cntRecordAction_MoveDown(object sender, RoutedEventArgs e)
        {
            var ca = this.GetSelectionFromSender(sender);
            ListManager.MoveItemDown(ca.Parent.CriteriaList, ca);
            this.RenumberSort();
        }

        private void cntRecordAction_AfterDragDropEvent(object sender, Element.OrderedItemOptionControl.AfterDragDropEventArgs e)
        {
            var criteria = this.ViewModel.CriteriaList;
            // With no criteria list there is nothing to drop into, so the drop is abandoned and
            // nothing is renumbered.
            if (criteria == null)
            {
                return;
            }

            e.CompleteDrop<Framework.Collect.MatchIndirectCriteriaViewModel>(criteria);
            this.RenumberSort();
        }

        private void grdData_Sorting(object sender, DataGridSortingEventArgs e)
        {
            // Marking the event handled stops the grid's built-in column sort, so the rows stay in
            // list order, which is the order the sort numbers describe.
            e.Handled = true;
        }

        private void RenumberSort()
        {
            try
            {
                this.ViewModel.RenumberCriteriaSort();
            }
            catch (global::System.Exception ex)
            {
                Message.ShowError(ex);
            }
        }

        private void btnAdd_Click(object sender, RoutedEventArgs e)
        {

        }

        private void cntRecordAction_Add(object sender, RoutedEventArgs e)
        {
            try
            {
                var ca = this.GetSelectionFromSender(sender);
                this.ViewModel.CopyCriteria(ca, true);
            }
            catch (global::System.Exception ex)
            {
                Message.ShowError(ex);
            }
        }
    }
}
