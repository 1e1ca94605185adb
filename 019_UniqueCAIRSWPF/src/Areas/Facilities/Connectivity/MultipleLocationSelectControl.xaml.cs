namespace Unique.CAIRS.WPF.Areas.Facilities.Connectivity
{
    using System.Collections.Generic;
    using System.Linq;
    using System.Windows;
    using System.Windows.Controls;

    using Unique.Framework.Connectivity.Model;
    using Unique.Model;
    using OptionSet = global::Unique.Model.OptionSet;
    using Unique.Utilities;

    using global::Unique.CAIRS.WPF.Util;

    /// <summary>
    /// Interaction logic for MultipleLocationSelectControl.xaml
    /// </summary>
    public partial class MultipleLocationSelectControl : UserControl
    {
        /// <summary>
        /// Upper bound on alternate assignments. Nothing in this control checks it.
        /// </summary>
        public const int MaxAlternateAssignment = 10;

        #region bound
        public List<ConfiguredItemAssignment> AlternateAssignmentList { get; private set; }

        public ConfiguredItemAssignment SelectedAssignment { get; set; }

        /// <summary>
        /// Initializes a new instance of the <see cref="MultipleLocationSelectControl"/> class. 
        /// </summary>
        public MultipleLocationSelectControl()
        {
            this.InitializeComponent();
        }

        /// <summary>
        /// Removes forbidden locations from the list of alternate assignments
        /// </summary>
        /// <param name="lstAdd">
        /// The list of assignments to inspect.
        /// </param>
        /// <returns>
        /// Returns the list of assignments that are not forbidden.
        /// </returns>
        public List<ConfiguredItemAssignment> SetAlternateAssignmentList(List<ConfiguredItemAssignment> lstAdd)
        {
            // Capacity is set to the input size because at most every entry survives the filter. A
            // null list throws here.
            var lst = new List<ConfiguredItemAssignment>(lstAdd.Count);

            foreach (ConfiguredItemAssignment ia in lstAdd)
            {
                if (MultipleConnectivityModel.IsAssignmentTypeForbidden(ia) == false)
                {
                    lst.Add(ia);
                }
            }

            // The list must be stored before the call below, because StartNewConnectivityIfMissing
            // reads it.
            this.AlternateAssignmentList = lst;
            this.StartNewConnectivityIfMissing();
            return lst;
        }

        /// <execSummary>
        /// If there is only one alternate assignment (it must be equal to the
        /// current assignment), and if there are no connectivity records, then
        /// start one.
        /// </execSummary>
        public void StartNewConnectivityIfMissing()
        {
            if (this.DataViewModel?.Data == null)
            {
                return;
            }

            if (this.AlternateAssignmentList == null)
            {
                return;
            }

            // With no alternates or with several, nothing is started automatically and the user
            // chooses through Add.
            if (this.AlternateAssignmentList.Count == 1)
            {
                if (this.DataViewModel.Data.ItemList.Count > 0)
                {
                    return;
                }

                this.AddNewConnectivity();
            }
        } 
        #endregion

        #region dependency 
        public MultipleConnectivityViewModel DataViewModel
        {
            get
            {
                return (MultipleConnectivityViewModel)this.DataContext;
            }

            set { this.DataContext = value; }
        } 
        #endregion

        private void BtnAddConnection_Click(object sender, RoutedEventArgs e)
        {
            this.AddNewConnectivity();
        }

        private void AddNewConnectivity()
        {
            try
            {
                // When no record is selected, the chain yields null rather than false, so adding
                // is allowed.
                if (this.DataViewModel?.Data?.SelectedItem?.IsRecordComplete() == false)
                {
                    MessageBox.Show(
                        "Please complete the current connectivity record before adding a new record.",
                        "Record Incomplete",
                        MessageBoxButton.OK,
                        MessageBoxImage.Warning);
                    return;
                }

                // The user is prompted only when the type is forbidden and at least one alternate
                // exists. Otherwise the record starts without an explicit assignment.
                if (this.DataViewModel.Data.IsAssignmentTypeForbidden()
                    && (this.AlternateAssignmentList?.Any() ?? false))
                {
                    var opSelection = new List<OptionSet.OptionSetItem>();

                    if (this.SelectedAssignment != null)
                    {
                        // ensure that the tenant which is asking for this transaction is the first item
                        // in the list of options. This will help to show the user with what is appropriate.
                        var opThis = new OptionSet.OptionSetItem(
                            this.SelectedAssignment,
                            this.SelectedAssignment.Caption);
                        opSelection.Add(opThis);
                    }

                    // The full alternate list is always offered, after the selected assignment if any.
                    foreach (var ca in this.AlternateAssignmentList)
                    {
                        if (Equals(ca, this.SelectedAssignment))
                        {
                            continue;
                        }

                        var op = new OptionSet.OptionSetItem(ca, ca.Caption);
                        opSelection.Add(op);
                    }

                    var opResult = Element.Form.FrmOptionSet.ShowNewOptions(
                        opSelection,
                        "Which item would you like to assign the new connectivity to?",
                        true);

                    // A null result ends without starting a record.
                    if (opResult == null)
                    {
                        return;
                    }

                    // Value is the assignment object placed in the option above.
                    var ca2 = (ConfiguredItemAssignment)opResult.Value;
                    this.DataViewModel.Data.StartNew(ca2);
                }
                else
                {
                    this.DataViewModel.Data.StartNew();
                }
            }

            catch (UniqueException ex)
            {
                MessageBox.Show(ex.Message, "Unable to add new connectivity.", MessageBoxButton.OK, MessageBoxImage.Information);
            }
            catch (global::System.Exception ex)
            {
                Message.ShowError(ex);
            }
        }

        private void BtnDeleteConnection_Click(object sender, RoutedEventArgs e)
        {
            this.DataViewModel.DeleteCurrent();

            // Deleting the last record may leave none, so one is restarted when only a single
            // location applies.
            this.StartNewConnectivityIfMissing();
        }
    }
}
