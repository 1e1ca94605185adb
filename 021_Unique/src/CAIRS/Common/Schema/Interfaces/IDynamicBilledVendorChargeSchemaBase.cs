/*
 * Extends IVendorChargeSchemaBase with twenty-seven more string members, each taking
 * includeTableName with a default of false, so an implementation supplies these plus the nineteen
 * base members. FnTariff has the same signature as in IVendorCallSchemaBase, so a class
 * implementing both can meet both with one method.
 */
namespace Unique.CAIRS.Common.Schema.Interfaces
{
    public interface IDynamicBilledVendorChargeSchemaBase : IVendorChargeSchemaBase
    {
        string FnBillingActionType(bool includeTableName = false);

        string FnSite(bool includeTableName = false);

        string FnAccountNumber(bool includeTableName = false);

        string FnIsMissionFunded(bool includeTableName = false);

        string FnCustomerCode(bool includeTableName = false);

        string FnFundedProgram(bool includeTableName = false);

        string FnOrganizationName(bool includeTableName = false);

        string FnOrganizationPath(bool includeTableName = false);

        string FnSubscriberName(bool includeTableName = false);

        /// <summary>
        /// The spelling "Typeof" here differs in case from FnTypeOfServiceGUID below, so
        /// case-sensitive name lookups must match each exactly.
        /// </summary>
        string FnTypeofServiceID(bool includeTableName = false);

        string FnRebilledBillingRunGUID(bool includeTableName = false);

        string FnInvoiceDate(bool includeTableName = false);

        string FnInvoiceNumber(bool includeTableName = false);

        string FnVendorInvoiceGUID(bool includeTableName = false);

        string FnCurrencyExchangeRateMainGUID(bool includeTableName = false);

        /// <summary>
        /// FnExchangeRateTypeGUID and FnExchangeRateType are two separate members that
        /// implementations supply independently.
        /// </summary>
        string FnExchangeRateTypeGUID(bool includeTableName = false);

        string FnItemNumberorName(bool includeTableName = false);

        string FnVendorGUID(bool includeTableName = false);

        string FnVendorName(bool includeTableName = false);

        string FnTariff(bool includeTableName = false);

        string FnExchangeRate(bool includeTableName = false);

        string FnChargeType(bool includeTableName = false);

        string FnTransactionNumber(bool includeTableName = false);

        string FnTypeOfServiceGUID(bool includeTableName = false);

        string FnExchangeRateType(bool includeTableName = false);

        string FnBillingCurrency(bool includeTableName = false);

        string FnCustomerNumber(bool includeTableName = false);
    }
}
