/*
 * Creates a billing period from the values held in its view model.
 */
namespace Unique.Framework.Billing.Dynamic.ViewModel
{
    public interface IBillingPeriodCreationHelper
    {
        void CreateBillingPeriod(CreateBillingPeriodViewModel viewModel);
    }
}
