/*
 * A billing step. DoProcess runs it on billing data and returns an int, and the two messages
 * describe the action and the result for a record total.
 */
using Unique.Framework.Billing.Dynamic.Model.BillingDataQuery;

namespace Unique.Framework.Billing.Dynamic
{
    public interface IBillingCommand
    {
        int DoProcess(Model.BillingData billData);
        string ActionMessage();
        string ResultMessage(int totalRecords);
    }
}
