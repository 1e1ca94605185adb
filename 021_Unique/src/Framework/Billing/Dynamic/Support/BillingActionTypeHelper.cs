using System.Linq;
using Unique.DTO.Table.BillingPeriodAggregate;

namespace Unique.Framework.Billing.Dynamic.Support
{
    /// <summary>
    /// The Billing_Action_Type conditions that split a billing run's aggregate rows between the two
    /// funded program postings: FB60 (vendor invoice entry, accounts payable) takes the primary
    /// charges, FV50 (G/L posting between funded programs) takes the cost transfer charges and
    /// refunds. Cost_Transfer_Summary rows only sum up transfers and belong to neither posting.
    /// </summary>
    public static class BillingActionTypeHelper
    {
        private static readonly BillingActionType[] FB60ActionTypes = { BillingActionType.Primary_Import, BillingActionType.Primary_System };
        private static readonly BillingActionType[] FV50ActionTypes = { BillingActionType.Cost_Transfer_Charge, BillingActionType.Cost_Transfer_Refund };

        /// <summary>
        /// One complete condition on the given (qualified) action type column for the FB60 view.
        /// </summary>
        public static string FB60ViewActionTypeSearch(string fnBillActionType)
        {
            return ActionTypeSearch(fnBillActionType, FB60ActionTypes);
        }

        /// <summary>
        /// One complete condition on the given (qualified) action type column for the FV50 view.
        /// </summary>
        public static string FV50ViewActionTypeSearch(string fnBillActionType)
        {
            return ActionTypeSearch(fnBillActionType, FV50ActionTypes);
        }

        private static string ActionTypeSearch(string fnBillActionType, BillingActionType[] actionTypes)
        {
            // The values are the enum's own byte codes, so they are written as literals.
            return "(" + fnBillActionType + " IN (" + string.Join(", ", actionTypes.Select(t => ((byte)t).ToString())) + "))";
        }
    }
}
