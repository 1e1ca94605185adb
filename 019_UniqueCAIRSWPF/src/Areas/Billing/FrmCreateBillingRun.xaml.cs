/*
 * A WPF window gathers billing-run data through a view model built from a ModelState and passes it
 * to a creation helper when Start is clicked. CreationHelper is set only by CreateFromModelState,
 * which also puts the view model in the DataContext. The default-account and adjustment check
 * boxes disable each other while checked. A failed creation shows the error and leaves the window
 * open for correction.
 */
using Unique.CAIRS.WPF.Util;
using System.Windows;
using System.Windows.Controls;
using System.Windows.Forms.Integration;
using Unique.Framework.Billing.Dynamic.ViewModel;
using Unique.Framework.Billing.Dynamic;

namespace Unique.CAIRS.WPF.Areas.Billing
{
    /// <summary>
    /// Interaction logic for FrmCreateBillingRun.xaml
    /// </summary>
    public partial class FrmCreateBillingRun : Window
    {
        IBillingRunCreationHelper CreationHelper;

        public FrmCreateBillingRun()
        {
            InitializeComponent();
            ElementHost.EnableModelessKeyboardInterop(this);
        }

        public static FrmCreateBillingRun CreateFromModelState(Unique.Utilities.ModelState p_modelState, IBillingRunCreationHelper p_creationHelper)
        {
            var vm = new CreateBillingRunViewModel(p_modelState);
            var result = new FrmCreateBillingRun();
            result.CreationHelper = p_creationHelper;
            result.ViewModel = vm;
            return result;
        }

        public CreateBillingRunViewModel ViewModel
        {
            get { return (CreateBillingRunViewModel)DataContext; }
            set { DataContext = value; }
        }

        /// <summary>
        /// The four check-box handlers pair up. Checking either box disables the other, and
        /// unchecking re-enables it, so while one is checked the other cannot be changed from the
        /// UI.
        /// </summary>
        private void DefaultCheckBox_Checked(object sender, RoutedEventArgs e)
        {
            chkAdjustment.IsEnabled = false;
        }

        private void DefaultCheckBox_Unchecked(object sender, RoutedEventArgs e)
        {
            chkAdjustment.IsEnabled = true;
        }

        private void AdjustmentCheckBox_Checked(object sender, RoutedEventArgs e)
        {
            chkDefaultAccount.IsEnabled = false;
        }

        private void AdjustmentCheckBox_Unchecked(object sender, RoutedEventArgs e)
        {
            chkDefaultAccount.IsEnabled = true;
        }

        /// <summary>
        /// The helper reads the values bound through ViewModel. On failure the message is shown and
        /// the exception is swallowed, so the user can correct the data and press Start again.
        /// </summary>
        private void btnStart_Click(object sender, RoutedEventArgs e)
        {
            try
            {
                CreationHelper.CreateBillingRun(ViewModel);
                Close();
            }
            catch (System.Exception exc)
            {
                System.Windows.MessageBox.Show(exc.Message, "Invalid Billing Run Data", MessageBoxButton.OK, MessageBoxImage.Exclamation);
            }
        }
    }
}
