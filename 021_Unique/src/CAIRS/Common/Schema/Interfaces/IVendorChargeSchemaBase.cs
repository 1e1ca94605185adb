/*
 * Root vendor-charge schema contract: TableOrViewName takes no argument, and eighteen string
 * members take includeTableName, defaulting to false. IVendorCallSchemaBase and
 * IDynamicBilledVendorChargeSchemaBase both extend it, so code written against this interface
 * works with either.
 */
namespace Unique.CAIRS.Common.Schema.Interfaces
{
    public interface IVendorChargeSchemaBase
    {
        string TableOrViewName();

        string FnGUID(bool includeTableName = false);

        string FnSiteGUID(bool includeTableName = false);

        string FnSubscriberGUID(bool includeTableName = false);

        string FnOrganizationGUID(bool includeTableName = false);

        string FnCustomerCodeGUID(bool includeTableName = false);

        /// <summary>
        /// The billing account, funded program and funded-account association members also appear
        /// in the dynamic billing report interfaces.
        /// </summary>
        string FnBillingAccountGUID(bool includeTableName = false);

        string FnBillingFundedProgramGUID(bool includeTableName = false);

        string FnFundedAccountAssocGUID(bool includeTableName = false);

        string FnVendorInvoiceFileGUID(bool includeTableName = false);

        string FnBillingRunGUID(bool includeTableName = false);

        string FnExtension(bool includeTableName = false);

        string FnCommercialNumber(bool includeTableName = false);

        string FnCallType(bool includeTableName = false);

        string FnCost(bool includeTableName = false);

        string FnCurrencyExchangeRateDetailGUID(bool includeTableName = false);

        string FnForeignCurrency(bool includeTableName = false);

        string FnItemType(bool includeTableName = false);

        string FnChargeDateandTime(bool includeTableName = false);
    }
}
