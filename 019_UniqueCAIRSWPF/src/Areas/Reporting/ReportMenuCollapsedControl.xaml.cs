/*
 * A compact report menu whose report buttons ask the ReportMenuViewModel in DataContext to
 * generate the report bound to the clicked button.
 */
using System;

using System.Windows;
using System.Windows.Controls;

using Unique.CAIRS.WPF.Areas.Reporting;

namespace Unique.CAIRS.WPF.Areas.Reporting
{
    /// <summary>
    /// Interaction logic for ReportMenuCollapsedControl.xaml
    /// </summary>
    public partial class ReportMenuCollapsedControl : UserControl
    {
        public ReportMenuCollapsedControl()
        {
            InitializeComponent();
        }
        public ReportMenuViewModel ViewModel
        {
            get { return (ReportMenuViewModel)this.DataContext; }
            set { this.DataContext = value; }
        }

        private void btnReport_Click(object sender, RoutedEventArgs e)
        {
            ManageReportItemClicked(sender, Action.GenerateReport);
        }

        /// <summary>
        /// These are direct casts: a sender that is not a FrameworkElement, or whose DataContext is
        /// not a ReportItemViewModel, throws instead of being ignored.
        /// </summary>
        private ReportItemViewModel GetBoundReportItem(object sender)
        {
            return (ReportItemViewModel)((FrameworkElement)sender).DataContext;
        }

        private void ManageReportItemClicked(object sender, Action whichAction)
        {
            ViewModel.ManageReportActionClicked(GetBoundReportItem(sender), whichAction);
        }
    }
}
