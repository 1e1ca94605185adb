/*
 * Creates a billing run from the values held in its view model.
 */
namespace Unique.Framework.Billing.Dynamic.ViewModel
{
    public interface IBillingRunCreationHelper
    {
        void CreateBillingRun(CreateBillingRunViewModel viewModel);
    }
}
