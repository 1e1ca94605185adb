/*
 * Decides whether two billing-period aggregate rows hold equal values. It compares each column
 * property of DTOBasic in turn and returns false at the first difference. It returns true only
 * when all 35 agree, including the primary key GUID.
 */
namespace Unique.DTO.Table.BillingPeriodAggregate {
    public class Compare {
        /// <summary>
        /// Both arguments must be non-null, because reading the first property of a null reference
        /// throws NullReferenceException. A property added to DTOBasic is ignored here until a
        /// matching line is added, so rows that differ only in that property would still match.
        /// </summary>
        public static bool IsMatch(DTOBasic first, DTOBasic second) {
            if (first.GUID != second.GUID) return false;
            if (first.BillingRunGUID != second.BillingRunGUID) return false;
            // Strings compare by ordinal value: null equals null but differs from an empty string,
            // and "ABC" differs from "abc".
            if (first.Site != second.Site) return false;
            if (first.FundedProgram != second.FundedProgram) return false;
            if (first.AccountNumber != second.AccountNumber) return false;
            if (first.CustomerCode != second.CustomerCode) return false;
            if (first.VendorName != second.VendorName) return false;
            if (first.InvoiceNumber != second.InvoiceNumber) return false;
            if (first.ExchangeRateType != second.ExchangeRateType) return false;
            if (first.BillingCurrency != second.BillingCurrency) return false;
            if (first.OrganizationName != second.OrganizationName) return false;
            if (first.TypeofServiceID != second.TypeofServiceID) return false;
            if (first.CallType != second.CallType) return false;
            if (first.BillingActionType != second.BillingActionType) return false;
            if (first.CostType != second.CostType) return false;
            if (first.ChargeType != second.ChargeType) return false;
            if (first.IsMissionFunded != second.IsMissionFunded) return false;
            // Decimal equality ignores scale, so 10.5m and 10.50m match. For the nullable amounts
            // below, null matches only null and never 0.
            if (first.TotalAmount != second.TotalAmount) return false;
            if (first.ForeignCurrencyTotalAmount != second.ForeignCurrencyTotalAmount) return false;
            if (first.ExchangeRate != second.ExchangeRate) return false;
            if (first.SiteGUID != second.SiteGUID) return false;
            if (first.BillingFundedProgramGUID != second.BillingFundedProgramGUID) return false;
            if (first.FundedAccountAssocGUID != second.FundedAccountAssocGUID) return false;
            if (first.BillingAccountGUID != second.BillingAccountGUID) return false;
            if (first.VendorGUID != second.VendorGUID) return false;
            if (first.OrganizationGUID != second.OrganizationGUID) return false;
            if (first.TypeOfServiceGUID != second.TypeOfServiceGUID) return false;
            if (first.CustomerCodeGUID != second.CustomerCodeGUID) return false;
            if (first.VendorInvoiceGUID != second.VendorInvoiceGUID) return false;
            if (first.ExchangeRateTypeGUID != second.ExchangeRateTypeGUID) return false;
            if (first.CurrencyExchangeRateMainGUID != second.CurrencyExchangeRateMainGUID) return false;
            if (first.CurrencyExchangeRateDetailGUID != second.CurrencyExchangeRateDetailGUID) return false;
            if (first.Validated != second.Validated) return false;
            if (first.SubscriberGUID != second.SubscriberGUID) return false;
            // DateTime equality compares ticks only, so two values with the same ticks but a
            // different Kind still match.
            if (first.ValidatedDate != second.ValidatedDate) return false;
            return true;
        }
    }
}
