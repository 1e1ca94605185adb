/*
 * Declares TableOrViewName and nineteen string members taking includeTableName, a subset of
 * ITableDynamicBillingReport without FnCopied and FnFundedProgramGUID.
 */
namespace Unique.CAIRS.Common.Schema.Interfaces
{
    public interface IViewDynamicBillingReport
    {
        string TableOrViewName();

        string FnGUID(bool includeTableName = false);

        string FnBillingRunGUID(bool includeTableName = false);

        string FnVendorName(bool includeTableName = false);

        string FnInvoiceNumber(bool includeTableName = false);

        string FnExchangeRateType(bool includeTableName = false);

        string FnBillingCurrency(bool includeTableName = false);

        string FnAccountNumber(bool includeTableName = false);

        /// <summary>
        /// The two GUID members sit here, after the account number, whereas
        /// ITableDynamicBillingReport declares them last; declaration order does not affect
        /// implementation.
        /// </summary>
        string FnBillingAccountGUID(bool includeTableName = false);

        string FnFundedAccountAssocGUID(bool includeTableName = false);

        string FnPendingAccountCharges(bool includeTableName = false);

        string FnPendingAccountForeignCurrencyCharges(bool includeTableName = false);

        string FnFundsCenter(bool includeTableName = false);

        string FnFund(bool includeTableName = false);

        string FnFunctionalArea(bool includeTableName = false);

        string FnFundedProgram(bool includeTableName = false);

        string FnAdditionalFundInformation(bool includeTableName = false);

        string FnAvailableAllotment(bool includeTableName = false);

        string FnPendingFundedProgramCharges(bool includeTableName = false);

        string FnRemainingBalance(bool includeTableName = false);
    }
}
