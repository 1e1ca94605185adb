/*
 * Edits the indirect fields of the match source's selected pattern and is bound to a
 * MatchSourceViewModel. Row actions flip a field's all-criteria-must-match and deleted flags, copy
 * the field, move it, or finish a drag-drop. Each reordering path renumbers the selected pattern's
 * field sort values afterward. Adding, copying, flipping the match flag and renumbering catch
 * their exceptions and show them in an error message.
 */
namespace Unique.CAIRS.WPF.Areas.Collect
{
    using System.Windows;
    using System.Windows.Controls;
    using System.Windows.Input;
    using System.Windows.Media.Animation;

    using Unique.CAIRS.WPF.Util;
    using Unique.Framework.Collect;

    /// <summary>
    /// Interaction logic for MatchIndirectFieldControl.xaml
    /// </summary>
    public partial class MatchIndirectFieldControl : UserControl
    {
        public MatchIndirectFieldControl()
        {
            this.InitializeComponent();
        }

        public MatchSourceViewModel ViewModel
        {
            get
            {
                return (MatchSourceViewModel)this.DataContext;
            }
        }

        private MatchIndirectFieldViewModel GetSelectionFromSender(object sender)
        {
            return (sender as Control).DataContext as MatchIndirectFieldViewModel;
        }

        private void btnAllMustMatch_Click(object sender, RoutedEventArgs e)
        {
            try
            {
                var ca = this.GetSelectionFromSender(sender);
                // Each click switches the all-criteria-must-match flag to its opposite value.
                ca.AllCriteriaMustMatch = !ca.AllCriteriaMustMatch;
            }
            catch (global::System.Exception ex)
            {
                Message.ShowError(ex);
            }
        }
        
        private void cntRecordAction_Add(object sender, RoutedEventArgs e)
        {
            try
            {
                var ca = this.GetSelectionFromSender(sender);
                this.ViewModel.CopyAdvancedField(ca);
            }
            catch (global::System.Exception ex)
            {
                Message.ShowError(ex);
            }
        }

        private void cntRecordAction_Delete(object sender, RoutedEventArgs e)
        {
            var ca = this.GetSelectionFromSender(sender);
            // Toggles the deleted mark, so deleting again restores the field.
            ca.IsDeleted = !ca.IsDeleted;
        }

        private void cntRecordAction_MoveUp(object sender, RoutedEventArgs e)
        {
            var ca = this.GetSelectionFromSender(sender);
            ListManager.MoveItemUp(ca.Parent.IndirectFieldList, ca);
            this.RenumberSort();
        }

        private void cntRecordAction_MoveDown(object sender, RoutedEventArgs e)
        {
            var ca = this.GetSelectionFromSender(sender);
            ListManager.MoveItemDown(ca.Parent.IndirectFieldList, ca);
            this.RenumberSort();
        }

        private void cntRecordAction_AfterDragDropEvent(object sender, Element.OrderedItemOptionControl.AfterDragDropEventArgs e)
        {
            // The null-conditional covers both a missing selected pattern and a pattern without a
            // field list, and in either case the drop is ignored and nothing is renumbered.
            var fieldList = this.ViewModel.SelectedPattern?.IndirectFieldList;
            if (fieldList == null)
            {
                return;
            }

            e.CompleteDrop(fieldList);
            this.RenumberSort();
        }

        private void RenumberSort()
        {
            try
            {
                // SelectedPattern is not checked for null here, so a null pattern raises an
                // exception that the catch below shows as an error.
                this.ViewModel.SelectedPattern.RenumberAdvancedFieldSort();
            }
            catch (global::System.Exception ex)
            {
                Message.ShowError(ex);
            }
        }

        private void btnAdd_Click(object sender, RoutedEventArgs e)
        {   
            try
            {
                this.ViewModel.AddAdvancedField();
            }
            catch (global::System.Exception ex)
            {
                Message.ShowError(ex);
            }
        }

        private void ScrollViewer_PreviewMouseWheel(object sender, MouseWheelEventArgs e)
        {
            var sv = (ScrollViewer)sender;
            // Delta is positive when the wheel turns away from the user, so subtracting it scrolls
            // up. For example, an offset of 300 with a delta of -120 becomes 420.
            sv.ScrollToVerticalOffset(sv.VerticalOffset - e.Delta);
            // Handling the tunneling preview event keeps child controls from consuming the wheel,
            // so the whole panel scrolls.
            e.Handled = true;
        }
    }
}
