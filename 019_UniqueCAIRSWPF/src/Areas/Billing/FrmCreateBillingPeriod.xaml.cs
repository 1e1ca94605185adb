/*
 * A WPF window gathers billing-period data through a view model built from a ModelState and passes
 * it to a creation helper when Start is clicked. The private constructor forces callers through
 * CreateFromModelState, which sets both the helper and the DataContext before the window is shown.
 * If creation fails, the window stays open, the exception message is shown, and the exception is
 * then rethrown.
 */
using Unique.CAIRS.WPF.Util;
using System.Windows;
using System.Windows.Controls;
using System.Windows.Forms.Integration;
using Unique.Framework.Billing.Dynamic.ViewModel;
using Unique.Framework.Billing.Dynamic;
using Unique.Utilities;

namespace Unique.CAIRS.WPF.Areas.Billing
{
    /// <summary>
    /// Interaction logic for FrmCreateBillingPeriod.xaml
    /// </summary>
    public partial class FrmCreateBillingPeriod : Window
    {
        IBillingPeriodCreationHelper CreationHelper;

        private FrmCreateBillingPeriod()
        {
            InitializeComponent(); 
            // Lets the window receive keyboard input when it is opened modelessly from a Windows
            // Forms host.
            ElementHost.EnableModelessKeyboardInterop(this);
        }

        public static FrmCreateBillingPeriod CreateFromModelState(ModelState p_modelState, IBillingPeriodCreationHelper p_creationHelper)
        {
            var vm = new CreateBillingPeriodViewModel(p_modelState);
            var result = new FrmCreateBillingPeriod();
            result.CreationHelper = p_creationHelper;
            result.ViewModel = vm;
            return result;
        }

        public CreateBillingPeriodViewModel ViewModel
        {
            get { return (CreateBillingPeriodViewModel)DataContext; }
            set { DataContext = value; }
        }

        private void btnStart_Click(object sender, RoutedEventArgs e)
        {
            try
            {
                // If the helper throws, Close is skipped, so the window keeps the entered data.
                CreationHelper.CreateBillingPeriod(ViewModel);
                Close();
            }
            catch  (System.Exception exc)
            {
                System.Windows.MessageBox.Show(exc.Message, "Invalid Billing Period Data", MessageBoxButton.OK, MessageBoxImage.Exclamation);
                throw;
            }
        }
    }
}
