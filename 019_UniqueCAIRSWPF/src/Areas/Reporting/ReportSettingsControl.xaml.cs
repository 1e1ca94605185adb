using System;
using System.Collections.ObjectModel;
using System.IO;
using System.Linq;
using System.Windows;
using System.Windows.Controls;
using Unique.CAIRS.WPF.Util;
using Microsoft.Win32;
using Unique.Meta.Report;
using Unique.Utilities;

namespace Unique.CAIRS.WPF.Areas.Reporting
{
    /// <summary>
    /// The export settings beside a report menu (the host shows it when the menu's Excel button is
    /// clicked): the group of reports picked from the menu for the export, in their order.
    /// </summary>
    public partial class ReportSettingsControl : UserControl
    {
        public static readonly DependencyProperty ModelProperty = DependencyProperty.Register(nameof(Model), typeof(ReportMenuViewModel), typeof(ReportSettingsControl), new PropertyMetadata());

        public ReportSettingsControl()
        {
            ReportGroup = new ObservableCollection<Report>();
            InitializeComponent();
        }

        /// <summary>The report menu the reports are picked from.</summary>
        public ReportMenuViewModel Model
        {
            get { return (ReportMenuViewModel)GetValue(ModelProperty); }
            set { SetValue(ModelProperty, value); }
        }

        /// <summary>The reports picked for the export, in their order.</summary>
        public ObservableCollection<Report> ReportGroup { get; private set; }

        /// <summary>Raised when the user closes the settings.</summary>
        public event EventHandler CloseReportSettings;

        /// <summary>Adds the report to the group; a report of the same key is not added twice.</summary>
        public void AddReport(Report p_report)
        {
            if (p_report == null) return;
            if (ReportGroup.Any(item => item.Key == p_report.Key)) return;
            ReportGroup.Add(p_report);
            lstReport.SelectedItem = p_report;
        }

        private Report SelectedReport
        {
            get { return lstReport.SelectedItem as Report; }
        }

        private void btnRemove_Click(object sender, RoutedEventArgs e)
        {
            ListManager.RemoveItem(ReportGroup, SelectedReport);
        }

        private void btnMoveUp_Click(object sender, RoutedEventArgs e)
        {
            Report report = SelectedReport;
            ReportGroup.MoveItemUp(report);
            lstReport.SelectedItem = report;
        }

        private void btnMoveDown_Click(object sender, RoutedEventArgs e)
        {
            Report report = SelectedReport;
            ReportGroup.MoveItemDown(report);
            lstReport.SelectedItem = report;
        }

        /// <summary>
        /// Runs the reports of the group on the server ("GlobalCustomReport.LIST.CreateFileFromGroup",
        /// by their keys) and saves the workbook it returns where the user says.
        /// </summary>
        private void btnCreateFile_Click(object sender, RoutedEventArgs e)
        {
            if (ReportGroup.Count == 0)
            {
                MessageBox.Show("Pick the reports of the export in the report menu first.");
                return;
            }
            try
            {
                var state = new ModelState(CAIRS.Common.Actions.GlobalCustomReport.CreateFileFromGroup);
                state.HashTable["ReportKeyList"] = ReportGroup.Select(report => report.Key).ToList();
                WinController.TransferControl(ref state);
                if (state.Exception != null) throw state.Exception;

                byte[] file = state.HashTable["ReturnValue"] as byte[];
                if (file == null) return;
                var dialog = new SaveFileDialog();
                dialog.FileName = Convert.ToString(state.HashTable["FileName"]);
                dialog.DefaultExt = ".xlsx";
                dialog.OverwritePrompt = true;
                if (dialog.ShowDialog().GetValueOrDefault())
                {
                    File.WriteAllBytes(dialog.FileName, file);
                }
            }
            catch (UniqueException ue)
            {
                MessageBox.Show(ue.Message);
            }
            catch (CoreBase.Exceptions.InformationMessageException ie)
            {
                MessageBox.Show(ie.Message);
            }
            catch (Exception ex)
            {
                MessageBox.Show("Failed to create the export file: " + ex);
            }
        }

        private void btnClose_Click(object sender, RoutedEventArgs e)
        {
            CloseReportSettings?.Invoke(this, EventArgs.Empty);
        }
    }
}
