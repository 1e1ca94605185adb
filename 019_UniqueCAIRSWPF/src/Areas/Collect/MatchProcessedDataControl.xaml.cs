using System;
using System.Data;
using System.Windows;
using System.Windows.Controls;
using System.Windows.Input;
using Unique.CAIRS.WPF.Util;
using Unique.Framework.Collect;

namespace Unique.CAIRS.WPF.Areas.Collect
{
    /// <summary>
    /// Interaction logic for MatchProcessedDataControl.xaml
    /// </summary>
    public partial class MatchProcessedDataControl : UserControl
    {
        /// <summary>
        /// Constructs the Control.
        /// </summary>
        public MatchProcessedDataControl()
        {
            InitializeComponent();
        }
        public MatchSetupViewModel ViewModel
        {
            get { return (MatchSetupViewModel)DataContext; }
            set { DataContext = value; }
        }
        private MatchPatternViewModel GetSelectionFromSender(object sender)
        {
            return (sender as Control).DataContext as MatchPatternViewModel;
        }
        private void grdData_AutoGeneratingColumn(object sender, DataGridAutoGeneratingColumnEventArgs e)
        {
            MatchPatternViewModel pattern = GetSelectionFromSender(sender);
            string columnName = e.Column.Header?.ToString();
            // The column is looked up by its header text, and any Guid-typed column is cancelled
            // so it is not added to the grid.
            if (pattern.MatchDataTable.Columns[columnName].DataType == typeof(Guid))
            {
                e.Cancel = true;
            }
        }
        private void DataGridRow_MouseDoubleClick(object sender, MouseButtonEventArgs e)
        {
            var dataGridRow = sender as DataGridRow;
            var dataRowView = dataGridRow.DataContext as DataRowView;
            // A row whose DataContext is not a DataRowView yields null, which is passed on to
            // MoveToHistory as is.
            var dataRow = dataRowView?.Row;
            ViewModel.MoveToHistory(dataRow);
        }
    }
}
