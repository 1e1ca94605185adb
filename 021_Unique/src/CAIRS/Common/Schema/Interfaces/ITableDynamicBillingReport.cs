/*
 * Declares TableOrViewName and twenty-one string members taking includeTableName. It holds every
 * member of IViewDynamicBillingReport plus FnCopied and FnFundedProgramGUID, but neither interface
 * inherits the other, so a class serving both must list both. Members with identical signatures
 * can share a single method.
 */
namespace Unique.CAIRS.Common.Schema.Interfaces
{
    public interface ITableDynamicBillingReport
    {
        string TableOrViewName();

        string FnGUID(bool includeTableName = false);

        string FnBillingRunGUID(bool includeTableName = false);

        /// <summary>
        /// Together with FnFundedProgramGUID, this is one of only two members that
        /// IViewDynamicBillingReport lacks.
        /// </summary>
        string FnCopied(bool includeTableName = false);

        string FnVendorName(bool includeTableName = false);

        string FnInvoiceNumber(bool includeTableName = false);

        string FnExchangeRateType(bool includeTableName = false);

        string FnBillingCurrency(bool includeTableName = false);

        string FnAccountNumber(bool includeTableName = false);

        /// <summary>
        /// The pending account charges have a separate foreign-currency member on the next line.
        /// </summary>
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

        string FnFundedProgramGUID(bool includeTableName = false);

        string FnBillingAccountGUID(bool includeTableName = false);

        string FnFundedAccountAssocGUID(bool includeTableName = false);
    }
}
