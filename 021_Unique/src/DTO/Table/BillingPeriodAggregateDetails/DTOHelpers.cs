/*
 * Gives a field-by-field equality test for aggregate-detail rows and a factory for a generic query
 * helper typed on DTOBasic and SchemaName.
 */
using Unique.CoreBase.Root.DAOCore.DAODataCommand;

namespace Unique.DTO.Table.BillingPeriodAggregateDetails
{
    #region Supporting Classes

    public class Compare
    {
        /// <summary>
        /// Compares every DTOBasic property in declaration order and returns false at the first
        /// difference. Nullable fields use lifted ==, so null equals null, but null never equals a
        /// value. For example, an InvoiceDate of null on both sides passes, while null against any
        /// date fails. A null argument throws NullReferenceException.
        /// </summary>
        public static bool IsMatch( DTOBasic first, DTOBasic second )
        {
            // Unique PK
            if ( first.GUID != second.GUID )
                return false;

            if ( first.BillingRunGUID != second.BillingRunGUID )
                return false;

            if ( first.CustomerCode != second.CustomerCode )
                return false;

            if ( first.ItemNumberorName != second.ItemNumberorName )
                return false;

            if ( first.InvoiceNumber != second.InvoiceNumber )
                return false;

            // DateTime? equality compares ticks only and ignores Kind.
            if ( first.InvoiceDate != second.InvoiceDate )
                return false;

            if ( first.ItemType != second.ItemType )
                return false;

            if ( first.CallType != second.CallType )
                return false;

            if ( first.VendorName != second.VendorName )
                return false;

            if ( first.OrganizationName != second.OrganizationName )
                return false;

            if ( first.Tariff != second.Tariff )
                return false;

            // Decimal == compares numeric value, not scale, so 1.0m and 1.00m count as equal here.
            if ( first.TotalAmount != second.TotalAmount )
                return false;

            if ( first.HasDetail != second.HasDetail )
                return false;

            if ( first.VendorGUID != second.VendorGUID )
                return false;

            if ( first.OrganizationGUID != second.OrganizationGUID )
                return false;

            if ( first.CustomerCodeGUID != second.CustomerCodeGUID )
                return false;

            if ( first.Site != second.Site )
                return false;

            if ( first.FundedProgram != second.FundedProgram )
                return false;

            if ( first.AccountNumber != second.AccountNumber )
                return false;

            if ( first.ExchangeRateType != second.ExchangeRateType )
                return false;

            if ( first.BillingCurrency != second.BillingCurrency )
                return false;

            if ( first.TypeofServiceID != second.TypeofServiceID )
                return false;

            if ( first.BillingActionType != second.BillingActionType )
                return false;

            if ( first.CostType != second.CostType )
                return false;

            if ( first.ChargeType != second.ChargeType )
                return false;

            if ( first.IsMissionFunded != second.IsMissionFunded )
                return false;

            // A null amount and 0m are different values, so this check returns false for that
            // pair.
            if ( first.ForeignCurrencyTotalAmount != second.ForeignCurrencyTotalAmount )
                return false;

            if ( first.ExchangeRate != second.ExchangeRate )
                return false;

            if ( first.SiteGUID != second.SiteGUID )
                return false;

            if ( first.BillingFundedProgramGUID != second.BillingFundedProgramGUID )
                return false;

            if ( first.FundedAccountAssocGUID != second.FundedAccountAssocGUID )
                return false;

            if ( first.BillingAccountGUID != second.BillingAccountGUID )
                return false;

            if ( first.TypeOfServiceGUID != second.TypeOfServiceGUID )
                return false;

            if ( first.VendorInvoiceGUID != second.VendorInvoiceGUID )
                return false;

            if ( first.ExchangeRateTypeGUID != second.ExchangeRateTypeGUID )
                return false;

            if ( first.CurrencyExchangeRateMainGUID != second.CurrencyExchangeRateMainGUID )
                return false;

            if ( first.CurrencyExchangeRateDetailGUID != second.CurrencyExchangeRateDetailGUID )
                return false;

            return true;
        }
    }

    public class Query :
        CommonTableQuery<DTOBasic>
    {
        /// <summary>
        /// Each call builds a new helper object; nothing is shared between calls.
        /// </summary>
        public static InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
        {
            return new InstanceTableQuery<DTOBasic, SchemaName>();
        }
    }


    #endregion

}
