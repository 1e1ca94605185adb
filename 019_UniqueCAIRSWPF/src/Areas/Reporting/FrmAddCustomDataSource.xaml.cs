/*
 * A dialog for defining a relationship to a custom data source, bound to a
 * DataRelationshipViewModel through its DataContext. The field buttons add or remove selection
 * fields and report failures in a message box. The add-relationship button validates first and
 * closes with a true result only when the view model reports no validation errors.
 */
using System;

using System.Windows;
using System.Windows.Controls;

namespace Unique.CAIRS.WPF.Areas.Reporting
{
    /// <summary>
    /// Interaction logic for FrmAddCustomDataSource.xaml
    /// </summary>
    public partial class FrmAddCustomDataSource : Window
    {
        public FrmAddCustomDataSource()
        {
            InitializeComponent();
        }

        public DataRelationshipViewModel ViewModel
        {
            get { return (DataRelationshipViewModel)this.DataContext; }
            set { this.DataContext = value; }
        }

        private void btnAddField_Click(object sender, RoutedEventArgs e)
        {
            try
            {
                // Guards against the window being shown without a view model, turning a missing
                // DataContext into a readable error message.
                if (ViewModel == null) throw new ApplicationException("View Model failed to initialize.");

                ViewModel.AddNewSelectionFields();
            }
            catch (Exception ex)
            {
                MessageBox.Show("Error adding field: " + ex.Message);
            }
        }

        private void btnAddRelationship_Click(object sender, RoutedEventArgs e)
        {
            ViewModel.Validate();
            if (ViewModel.HasValidationErrors)
            {
                MessageBox.Show("Unable to add relationship: " + ViewModel.ValidationErrors);
                return;
            }

            // A true DialogResult lets a caller of ShowDialog see that the relationship was
            // accepted.
            this.DialogResult = true;
            this.Close();
        }

        private void btnCancel_Click(object sender, RoutedEventArgs e)
        {
            // Setting DialogResult on a window opened with ShowDialog also closes it, here with a
            // false result.
            this.DialogResult = false;        
        }

        private void btnRemoveField_Click(object sender, RoutedEventArgs e)
        {
            try
            {
                if (ViewModel == null) throw new ApplicationException("View Model failed to initialize.");

                ViewModel.RemoveLastField();
            }
            catch (Exception ex)
            {
                MessageBox.Show("Error adding field: " + ex.Message);
            }
        }
    }
}
