/*
 * Code-behind for an expanded report menu that turns button clicks, checkbox toggles and Return
 * key presses into actions for the ReportMenuViewModel held in DataContext. Report buttons resolve
 * the ReportItemViewModel bound to the clicked element and pass it with an Action value to
 * ManageReportActionClicked, while view buttons wrap the item in a ReportActionArgs for
 * OnReportActionClicked. Deleting asks for confirmation and sends a "GlobalCustomReport.DELETE"
 * request through WinController before the view model is told, so it hears only of deletes that
 * returned without an exception. Configuration and Excel clicks are also raised as public events
 * for a host, and the focus helpers select the first list entry when none is selected.
 */
using System;
using System.IO;
using System.Windows;
using System.Windows.Controls;
using System.Windows.Input;
using Unique.CAIRS.WPF.Areas.Menu;
using Unique.CAIRS.WPF.Areas.Reporting;
using Unique.Meta.Report;

namespace Unique.CAIRS.WPF.Areas.Reporting
{
    /// <summary>
    /// Interaction logic for ReportMenuExpandedControl.xaml
    /// </summary>
    public partial class ReportMenuExpandedControl : UserControl
    {
        public ReportMenuExpandedControl()
        {
            InitializeComponent();
        }

        /// <summary>
        /// The view model is the DataContext itself, so setting it replaces the binding source for
        /// the whole control; the getter casts, so a DataContext of another type throws
        /// InvalidCastException.
        /// </summary>
        public ReportMenuViewModel ViewModel
        {
            get { return (ReportMenuViewModel)DataContext; }
            set { DataContext = value; }
        }

        public NavSettingsViewModel Settings
        {
            // Every instance returns the same shared settings object, exposed here so the XAML can
            // bind to it.
            get { return NavSettingsViewModel.Instance; }
        }

        private void btnView_Click(object sender, RoutedEventArgs e)
        {
            // Views go through OnReportActionClicked with no report config; the bound view item is
            // attached afterwards through args.View.
            ReportActionArgs args = new ReportActionArgs(Action.GenerateView, (FullReportConfig)null);
            args.View = GetBoundViewItem(sender);
            ViewModel.OnReportActionClicked(args);
        }

        private void btnReport_Click(object sender, RoutedEventArgs e)
        {
            ManageReportItemClicked(sender, Action.GenerateReport);
        }

        /// <summary>
        /// Accepts either a ReportItemViewModel directly, as the key handlers pass the list's
        /// SelectedItem, or an element whose DataContext is one; null yields null, and a sender
        /// that is neither throws InvalidCastException.
        /// </summary>
        private ReportItemViewModel GetBoundReportItem(object sender)
        {
            if (sender == null) return null;
            ReportItemViewModel reportItem = sender as ReportItemViewModel;
            if (reportItem != null) return reportItem;
            return (ReportItemViewModel)((FrameworkElement)sender).DataContext;
        }

        private void ManageReportItemClicked(object sender, Action whichAction)
        {
            ViewModel.ManageReportActionClicked(this.GetBoundReportItem(sender), whichAction);
        }

        private void btnSearchHelp_Click(object sender, RoutedEventArgs e)
        {
            // Both paths start empty so the catch block's message can report whatever was built
            // before the failure.
            string assemblyLocation = string.Empty;
            string helpFilePath = string.Empty;

            try
            {
                assemblyLocation = AppDomain.CurrentDomain.BaseDirectory;
                // The help page is looked for in a Resources folder under the application's base
                // directory, not the current working directory.
                helpFilePath = System.IO.Path.Combine(assemblyLocation, "Resources", "Enhanced Search Capabilities.htm");

                if (File.Exists(helpFilePath))
                {
                    // Process.Start on a file path opens it with the shell's default handler for
                    // .htm files.
                    System.Diagnostics.Process.Start(helpFilePath);
                }
                else
                {
                    MessageBox.Show("Unable to display help.  The help file may be missing or inaccessible.  \r\nTechnical details:  Base path = " + assemblyLocation + ", Full path = " + helpFilePath + ".");
                }
            }
            catch (Exception ex)
            {
                MessageBox.Show("Error.  Unable to display help.  The help file may be missing or inaccessible.  \r\nTechnical details:  Base path = " + assemblyLocation + ", Full path = " + helpFilePath + ".  " + ex.Message);
            }
        }

        /// <summary>
        /// Raised only after the visibility toggle below, so handlers see the new state.
        /// </summary>
        public event EventHandler ReportConfigurationClicked;
        private void btnConfigure_Click(object sender, RoutedEventArgs e)
        {

            // The two visibilities are kept opposite so one of the two panels shows at a time; any
            // value other than Visible, Hidden included, counts as not shown and switches item
            // management on.
            if (ViewModel.ManageReportItemVisibility == Visibility.Visible)
            {
                ViewModel.ManageReportItemVisibility = Visibility.Collapsed;
                ViewModel.ManageReportFavoriteVisibility = Visibility.Visible;
            }
            else
            {
                ViewModel.ManageReportItemVisibility = Visibility.Visible;
                ViewModel.ManageReportFavoriteVisibility = Visibility.Collapsed;
            }
            ReportConfigurationClicked?.Invoke(sender, e);
        }

        private void btnAdd_Click(object sender, RoutedEventArgs e)
        {
            ViewModel.ManageReportActionClicked(null, Action.AddReport);
        }

        /// <summary>
        /// Returns true only when the user answers Yes and the transfer returns without throwing;
        /// each failure is shown in a message box and yields false, and the generic catch shows the
        /// whole exception text, not just its message.
        /// </summary>
        private bool DeleteReport(ReportItemViewModel p_report)
        {
            var result = MessageBox.Show("Are you sure you want to delete this report.", "Delete confirmation", MessageBoxButton.YesNo);
            if (result != MessageBoxResult.Yes) return false;
            try
            {
                // The request names the operation by string and carries the report's Key under
                // "CustomDTOValue"; TransferControl takes it by ref.
                var stateObject = new Utilities.ModelState("GlobalCustomReport.DELETE");
                stateObject.HashTable["CustomDTOValue"] = p_report.Key;
                WinController.TransferControl(ref stateObject);
                return true;
            }
            catch (Utilities.UniqueException x)
            {
                MessageBox.Show(x.Message);
            }
            catch (CoreBase.Exceptions.InformationMessageException ie)
            {
                MessageBox.Show(ie.Message);
            }
            catch (Exception eg)
            {
                MessageBox.Show("Failed to delete report: " + eg);
            }
            return false;
        }

        private void btnDeleteItem_Click(object sender, RoutedEventArgs e)
        {
            ReportItemViewModel report = GetBoundReportItem(sender);
            // The view model is told of the delete only after it succeeded, so a cancelled or
            // failed delete sends it nothing.
            if (DeleteReport(report))
            {
                ViewModel.ManageReportActionClicked(report, Action.DeleteReport);
            }
        }

        private void btnImport_Click(object sender, RoutedEventArgs e)
        {
            ViewModel.ManageReportActionClicked(null, Action.ImportReport);
        }

        public event EventHandler ExcelButtonClicked;
        private void BtnExcel_Click(object sender, RoutedEventArgs e)
        {
            ExcelButtonClicked?.Invoke(sender, e);
        }

        private void btnConfigureItem_Click(object sender, RoutedEventArgs e)
        {
            ManageReportItemClicked(sender, Action.ManageReport);
        }

        private void chkCollapse_Unchecked(object sender, RoutedEventArgs e)
        {
            // Checkbox state maps to CollapseOff or CollapseOn with no report item attached.
            ViewModel.ManageReportActionClicked(null, Action.CollapseOff);
        }

        private void chkCollapse_Checked(object sender, RoutedEventArgs e)
        {
            ViewModel.ManageReportActionClicked(null, Action.CollapseOn);
        }

        private void btnAddFromDefault_Click(object sender, RoutedEventArgs e)
        {
            // Mirrors btnView_Click but asks for a copy of the view instead of generating it.
            ReportActionArgs args = new ReportActionArgs(Action.CopyView, (FullReportConfig)null);
            args.View = this.GetBoundViewItem(sender);
            ViewModel.OnReportActionClicked(args);
        }

        /// <summary>
        /// Unlike GetBoundReportItem, this requires a FrameworkElement sender and has no null
        /// check.
        /// </summary>
        private ReportItemViewModel GetBoundViewItem(object sender)
        {
            ReportItemViewModel view = (ReportItemViewModel)((FrameworkElement)sender).DataContext;
            return view;
        }

        private void btnAddFromCustom_Click(object sender, RoutedEventArgs e)
        {
            ManageReportItemClicked(sender, Action.CopyReport);
        }


        /// <summary>
        /// Focusing the ListBox alone does not focus a row; selecting the first item when nothing
        /// is selected and focusing its container lets keyboard navigation start from a real entry.
        /// </summary>
        internal void FocusOnCustomReportList()
        {
            cntReportList.Focus();
            if (cntReportList.SelectedItem == null && cntReportList.HasItems)
            {
                cntReportList.SelectedItem = cntReportList.Items[0];
            }
            var selectedItem = cntReportList.SelectedItem;
            if (selectedItem != null)
            {
                // Focus on the item container itself
                var container = cntReportList.ItemContainerGenerator.ContainerFromItem(selectedItem) as ListBoxItem;
                // ContainerFromItem returns null when the item has no generated container yet, for
                // example when virtualized out of view, and then only the list itself keeps focus.
                if (container == null) return;
                container.Focus();
            }
        }

        public void ToggleCustomReports()
        {
            // Flips a flag on the view model's ViewState; the control holds no collapse state of
            // its own.
            ViewModel.ViewState.GlobalReportCollapsed = !ViewModel.ViewState.GlobalReportCollapsed;
        }

        public void ToggleDefaultViews()
        {
            ViewModel.ViewState.GlobalDefaultViewCollapsed = !ViewModel.ViewState.GlobalDefaultViewCollapsed;
        }
        /// <summary>
        /// Same steps as FocusOnCustomReportList, applied to the default view list.
        /// </summary>
        internal void FocusOnDefaultViewList()
        {
            cntViewList.Focus();
            if (cntViewList.SelectedItem == null && cntViewList.HasItems)
            {
                cntViewList.SelectedItem = cntViewList.Items[0];
            }
            var selectedItem = cntViewList.SelectedItem;
            if (selectedItem != null)
            {
                // Focus on the item container itself
                var container = cntViewList.ItemContainerGenerator.ContainerFromItem(selectedItem) as ListBoxItem;
                if (container == null) return;
                container.Focus();
            }
        }

        private void cntReportList_PreviewKeyUp(object sender, KeyEventArgs e)
        {
            // skip key up if Alt or Control is down
            if ((Keyboard.Modifiers & ModifierKeys.Alt) > 0 || (Keyboard.Modifiers & ModifierKeys.Control) > 0) return;
            // Preview key-up reaches the list for keys released in any of its rows, so Return acts
            // on the current selection.
            if (e.Key == Key.Return)
            {
                // Careful!  Sender can be the button (on click) or the list (on key up), so can't use sender.
                ReportItemViewModel report = GetBoundReportItem(cntReportList.SelectedItem);
                // With nothing selected, Return does nothing.
                if (report == null) return;
                ViewModel.ManageReportActionClicked(report, Action.GenerateReport);
            }
        }

        private void cntViewList_PreviewKeyUp(object sender, KeyEventArgs e)
        {
            // skip key up if Alt or Control is down
            if ((Keyboard.Modifiers & ModifierKeys.Alt) > 0 || (Keyboard.Modifiers & ModifierKeys.Control) > 0) return;
            if (e.Key == Key.Return)
            {
                // Careful!  Sender can be the button (on click) or the list (on key up), so can't use sender.
                ReportItemViewModel report = GetBoundReportItem(cntViewList.SelectedItem);
                if (report == null) return;
                // Unlike btnView_Click, Return on the view list goes through
                // ManageReportActionClicked rather than OnReportActionClicked with a
                // ReportActionArgs.
                ViewModel.ManageReportActionClicked(report, Action.GenerateView);
            }
        }

        private void btnConfigureMenu_Click(object sender, RoutedEventArgs e)
        {
            // The settings button toggles the popup, and focus moves into it only when it opens.
            popSettings.IsOpen = !popSettings.IsOpen;
            if (popSettings.IsOpen) popSettings.Focus();
        }
    }
}
