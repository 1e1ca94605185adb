/*
 * Decides whether two imported-call records hold identical data by comparing each property
 * declared in DTOBasic, in declaration order, and returning false at the first difference. Neither
 * instance is changed, so it can compare, for example, a loaded row with a copy from DTOBasic.Copy
 * that was then edited. A property added to DTOBasic without a matching line here is ignored, so
 * records that differ only in that property would compare as equal.
 */
using static Unique.Utilities.Extensions;

namespace Unique.DTO.Table.BillingPeriodImportedCalls
{
    public class Compare
    {
        /// <summary>
        /// Both arguments must be non-null: the first property read on a null argument throws
        /// NullReferenceException rather than returning false. The test is value equality of each
        /// field, not reference equality, so two separate instances holding the same values match.
        /// </summary>
        public static bool IsMatch(DTOBasic
            first, DTOBasic
            second)
        {
            // Checking GUID first means records with different keys return after one comparison;
            // the result would be the same in any order, since all fields must match.
            if (first.GUID != second.GUID) return false;
            if (first.BillingRunGUID != second.BillingRunGUID) return false;
            // DateTime equality compares ticks only, so the same clock value with a different Kind
            // (Utc versus Local) still matches.
            if (first.CallDateandTime != second.CallDateandTime) return false;
            if (first.Extension != second.Extension) return false;
            // For nullable fields such as ItemType, null equals null and null never equals a
            // value, so a field that is unset on one side counts as a difference.
            if (first.ItemType != second.ItemType) return false;
            if (first.CommercialNumber != second.CommercialNumber) return false;
            // String fields use ordinal, case-sensitive equality: "abc" and "ABC" differ, and null
            // differs from an empty string.
            if (first.CalledNumber != second.CalledNumber) return false;
            if (first.AuthCode != second.AuthCode) return false;
            if (first.CallType != second.CallType) return false;
            if (first.Country != second.Country) return false;
            if (first.State != second.State) return false;
            if (first.City != second.City) return false;
            if (first.DurationInSeconds != second.DurationInSeconds) return false;
            // DataUsageInKB is double?, and NaN != NaN is true, so two records that both hold NaN
            // here never match.
            if (first.DataUsageInKB != second.DataUsageInKB) return false;
            // Decimal equality ignores scale, so a Cost of 1.5m matches 1.50m even though the two
            // values print differently.
            if (first.Cost != second.Cost) return false;
            if (first.ForeignCurrencyCost != second.ForeignCurrencyCost) return false;
            if (first.Tariff != second.Tariff) return false;
            if (first.ChargeType != second.ChargeType) return false;
            if (first.Site != second.Site) return false;
            if (first.AccountNumber != second.AccountNumber) return false;
            if (first.CustomerCode != second.CustomerCode) return false;
            if (first.FundedProgram != second.FundedProgram) return false;
            if (first.OrganizationName != second.OrganizationName) return false;
            if (first.OrganizationPath != second.OrganizationPath) return false;
            if (first.SubscriberName != second.SubscriberName) return false;
            if (first.VendorName != second.VendorName) return false;
            if (first.InvoiceNumber != second.InvoiceNumber) return false;
            if (first.InvoiceDate != second.InvoiceDate) return false;
            if (first.CustomerNumber != second.CustomerNumber) return false;
            if (first.ExchangeRateType != second.ExchangeRateType) return false;
            if (first.BillingCurrency != second.BillingCurrency) return false;
            if (first.ExchangeRate != second.ExchangeRate) return false;
            if (first.IsMissionFunded != second.IsMissionFunded) return false;
            if (first.TypeofServiceID != second.TypeofServiceID) return false;
            if (first.BillingActionType != second.BillingActionType) return false;
            if (first.VendorInvoiceGUID != second.VendorInvoiceGUID) return false;
            if (first.TypeOfServiceGUID != second.TypeOfServiceGUID) return false;
            if (first.VendorGUID != second.VendorGUID) return false;
            if (first.OriginalCallRecordGUID != second.OriginalCallRecordGUID) return false;
            if (first.BillingAccountGUID != second.BillingAccountGUID) return false;
            if (first.OrganizationGUID != second.OrganizationGUID) return false;
            if (first.SiteGUID != second.SiteGUID) return false;
            if (first.SubscriberGUID != second.SubscriberGUID) return false;
            if (first.VendorImportFileGUID != second.VendorImportFileGUID) return false;
            if (first.CustomerCodeGUID != second.CustomerCodeGUID) return false;
            if (first.FundedProgramGUID != second.FundedProgramGUID) return false;
            if (first.FundedAccountAssocGUID != second.FundedAccountAssocGUID) return false;
            if (first.CurrencyExchangeRateDetailGUID != second.CurrencyExchangeRateDetailGUID) return false;
            if (first.ExchangeRateTypeGUID != second.ExchangeRateTypeGUID) return false;
            if (first.CurrencyExchangeRateMainGUID != second.CurrencyExchangeRateMainGUID) return false;
            if (first.RebilledBillingRunGUID != second.RebilledBillingRunGUID) return false;
            if (first.VendorCallMiscellaneous1 != second.VendorCallMiscellaneous1) return false;
            if (first.VendorCallMiscellaneous2 != second.VendorCallMiscellaneous2) return false;
            if (first.VendorCallMiscellaneous3 != second.VendorCallMiscellaneous3) return false;
            if (first.VendorCallMiscellaneous4 != second.VendorCallMiscellaneous4) return false;
            if (first.VendorCallMiscellaneous5 != second.VendorCallMiscellaneous5) return false;
            if (first.VendorCallMiscellaneous6 != second.VendorCallMiscellaneous6) return false;
            if (first.VendorCallMiscellaneous7 != second.VendorCallMiscellaneous7) return false;
            if (first.VendorCallMiscellaneous8 != second.VendorCallMiscellaneous8) return false;
            if (first.VendorCallMiscellaneous9 != second.VendorCallMiscellaneous9) return false;
            if (first.VendorCallMiscellaneous10 != second.VendorCallMiscellaneous10) return false;
            if (first.TransactionNumber != second.TransactionNumber) return false;
            // Reached only when all 62 comparisons above found equal values.
            return true;
        }
    }

}
