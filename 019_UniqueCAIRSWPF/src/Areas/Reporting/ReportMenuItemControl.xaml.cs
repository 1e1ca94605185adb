/*
 * Code-behind for a single report entry in the menu that forwards its button clicks to a
 * ReportMenuViewModel supplied through the ViewModel dependency property, while the clicked
 * elements' DataContext supplies the report item. Each handler resolves that ReportItemViewModel
 * and passes it with an Action value to ManageReportActionClicked. Delete first confirms and sends
 * a "GlobalCustomReport.DELETE" request through WinController, telling the view model only when
 * that returns without throwing.
 */
using System;
using System.Windows;
using System.Windows.Controls;
using System.Windows.Input;
using Unique.CAIRS.WPF.Areas.Menu;
using Unique.CAIRS.WPF.Areas.Reporting;

namespace Unique.CAIRS.WPF.Areas.Reporting
{
    /// <summary>
    /// Interaction logic for ReportMenuItemControl.xaml
    /// </summary>
    public partial class ReportMenuItemControl : UserControl
    {
        public ReportMenuItemControl()
        {
            InitializeComponent();
        }

        public ReportMenuViewModel ViewModel
        {
            get { return (ReportMenuViewModel)GetValue(ViewModelProperty); }
            set { SetValue(ViewModelProperty, value); }
        }

        /// <summary>
        /// Registered as a dependency property so a parent can bind its view model onto each entry;
        /// the default metadata leaves it null until bound.
        /// </summary>
        public static readonly DependencyProperty ViewModelProperty =
            DependencyProperty.Register("ViewModel", typeof(ReportMenuViewModel), typeof(ReportMenuItemControl), new PropertyMetadata());

        public NavSettingsViewModel Settings
        {
            get { return NavSettingsViewModel.Instance; }
        }

        /// <summary>
        /// A ReportItemViewModel sender is returned as is, null gives null, and any other sender
        /// must be a FrameworkElement whose DataContext is the item.
        /// </summary>
        private ReportItemViewModel GetBoundReportItem(object sender)
        {
            if (sender == null) return null;
            ReportItemViewModel reportItem = sender as ReportItemViewModel;
            if (reportItem != null) return reportItem;
            return (ReportItemViewModel)((FrameworkElement)sender).DataContext;
        }

        /// <summary>
        /// Returns true only on Yes and a transfer that returns without throwing; each error is
        /// shown in a message box and yields false.
        /// </summary>
        private bool DeleteReport(ReportItemViewModel p_report)
        {
            var result = MessageBox.Show("Are you sure you want to delete this report.", "Delete confirmation", MessageBoxButton.YesNo);
            if (result != MessageBoxResult.Yes) return false;
            try
            {
                var stateObject = new Utilities.ModelState("GlobalCustomReport.DELETE");
                // The report's Key travels under "CustomDTOValue" in the request's hash table.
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

        private void ManageReportItemClicked(object sender, Action whichAction)
        {
            ViewModel.ManageReportActionClicked(this.GetBoundReportItem(sender), whichAction);
        }

        private void btnDeleteItem_Click(object sender, RoutedEventArgs e)
        {
            ReportItemViewModel report = GetBoundReportItem(sender);
            // The view model hears of the delete only when it succeeded, so a cancelled or failed
            // delete sends it nothing.
            if (DeleteReport(report))
            {
                ViewModel.ManageReportActionClicked(report, Action.DeleteReport);
            }
        }

        private void btnReport_Click(object sender, RoutedEventArgs e)
        {
            ManageReportItemClicked(sender, Action.GenerateReport);
        }

        private void btnConfigureItem_Click(object sender, RoutedEventArgs e)
        {
            // Configuring an entry maps to ManageReport, and the copy button below maps to
            // CopyReport, both with the bound item.
            ManageReportItemClicked(sender, Action.ManageReport);
        }

        private void btnAddFromCustom_Click(object sender, RoutedEventArgs e)
        {
            ManageReportItemClicked(sender, Action.CopyReport);
        }
    }
}
