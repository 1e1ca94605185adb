using Microsoft.Win32;
using System;
using System.Windows;

namespace Unique.CAIRS.WPF.Areas.BulkImport
{
    /// <summary>
    /// Interaction logic for FrmSelectBulkImportFile.xaml
    /// </summary>
    public partial class FrmSelectBulkImportFile : Window
    {
        /// <inheritdoc />
        public FrmSelectBulkImportFile()
        {
            this.InitializeComponent();
        }

        public BulkImportTemplateSelectionViewModel ViewModel
        {
            // DataContext must be set to a BulkImportTemplateSelectionViewModel before Browse or
            // Select is clicked; the handlers use it without a null check.
            get { return (BulkImportTemplateSelectionViewModel)this.DataContext; }
            set { this.DataContext = value; }
        }

        /// <summary>
        /// Handle select button button presses.
        /// Hide this form.
        /// </summary>
        /// <param name="sender">unused.</param>
        /// <param name="e">unused.</param>
        private void btnSelect_Click(object sender, RoutedEventArgs e)
        {
            try
            {
                // Validate reports a bad choice by throwing; its message is shown and the dialog
                // stays open so the user can correct it.
                this.ViewModel.Validate();
                this.DialogResult = true;
                this.Close();
            }
            catch (Exception error)
            {
                System.Windows.MessageBox.Show(error.Message);
            }
        }

        /// <summary>
        /// Handle cancel button button presses.
        /// Hide this form.
        /// </summary>
        /// <param name="sender">unused.</param>
        /// <param name="e">unused.</param>
        private void btnCancel_Click(object sender, RoutedEventArgs e)
        {
            this.DialogResult = false;
            this.Close();
        }

        /// <summary>
        /// Handle browse button button presses.
        /// </summary>
        /// <param name="sender">unused.</param>
        /// <param name="e">unused.</param>
        private void btnBrowse_Click(object sender, RoutedEventArgs e)
        {
            var fileName = SelectFile();
            this.ViewModel.AddAndSelectFile(fileName);
        }

        private static string SelectFile()
        {
            OpenFileDialog openFileDialog = new OpenFileDialog();
            openFileDialog.AddExtension = true;
            // The dialog refuses names of files that do not exist.
            openFileDialog.CheckFileExists = true;
            openFileDialog.Multiselect = false;
            openFileDialog.Filter = "XLSX Files|*.xlsx";
            openFileDialog.Title = "Select XLSX file to import";

            if (openFileDialog.ShowDialog() == true)
            {
                return openFileDialog.FileName;
            }

            // A cancelled browse yields an empty string, which btnBrowse_Click still passes to the
            // view model.
            return string.Empty;
        }
    }
}
