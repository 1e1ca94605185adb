

/*
 * Reports whether two imported call records agree on every mapped column. It walks the fields in
 * column order and returns false at the first difference. Both arguments must be non-null, because
 * each property is read directly and a null reference throws. A column added to the row class is
 * ignored here until a matching check is added.
 */
namespace Unique.DTO.Table.VendorImportedCallRecord
{
	public class Compare
	{
		public static bool IsMatch(DTOBasic first, DTOBasic second)
		{
			if(first.GUID != second.GUID) return false;
			if(first.SiteGUID != second.SiteGUID) return false;
			if(first.SubscriberGUID != second.SubscriberGUID) return false;
			if(first.OrganizationGUID != second.OrganizationGUID) return false;
			if(first.CustomerCodeGUID != second.CustomerCodeGUID) return false;
			if(first.BillingAccountGUID != second.BillingAccountGUID) return false;
			if(first.BillingFundedProgramGUID != second.BillingFundedProgramGUID) return false;
			if(first.FundedAccountAssocGUID != second.FundedAccountAssocGUID) return false;
			if(first.VendorInvoiceFileGUID != second.VendorInvoiceFileGUID) return false;
			if(first.BillingRunGUID != second.BillingRunGUID) return false;
			if(first.CallDateandTime != second.CallDateandTime) return false;
			// String != compares ordinally and case-sensitively, so "Abc" and "abc" differ. A null
			// string equals only null, not an empty string.
			if(first.Extension != second.Extension) return false;
			// Both sides are lifted to int?, which keeps null and the byte value as they are: null
			// equals null, null differs from 0, and 5 equals 5.
			if((int?)first.ItemType != (int?)second.ItemType) return false;
			if(first.CommercialNumber != second.CommercialNumber) return false;
			if(first.CallType != second.CallType) return false;
			if(first.AuthCode != second.AuthCode) return false;
			if(first.Country != second.Country) return false;
			if(first.State != second.State) return false;
			if(first.City != second.City) return false;
			if(first.CalledNumber != second.CalledNumber) return false;
			if(first.DurationInSeconds != second.DurationInSeconds) return false;
			// Doubles compare exactly, so a stored 0.3 and a computed 0.1 + 0.2 differ. A NaN
			// value never matches, not even itself.
			if(first.DataUsageInKB != second.DataUsageInKB) return false;
			// Decimal equality ignores trailing zeros, so 1.50m matches 1.5m.
			if(first.Cost != second.Cost) return false;
			if(first.CurrencyExchangeRateDetailGUID != second.CurrencyExchangeRateDetailGUID) return false;
			// The cast leaves the value unchanged, and null matches only null.
			if((decimal?)first.ForeignCurrency != (decimal?)second.ForeignCurrency) return false;
			if(first.Tariff != second.Tariff) return false;
			if(first.VendorCallMiscellaneous1 != second.VendorCallMiscellaneous1) return false;
			if(first.VendorCallMiscellaneous2 != second.VendorCallMiscellaneous2) return false;
			if(first.VendorCallMiscellaneous3 != second.VendorCallMiscellaneous3) return false;
			if(first.VendorCallMiscellaneous4 != second.VendorCallMiscellaneous4) return false;
			if(first.VendorCallMiscellaneous5 != second.VendorCallMiscellaneous5) return false;
			if(first.VendorCallMiscellaneous6 != second.VendorCallMiscellaneous6) return false;
			if(first.VendorCallMiscellaneous7 != second.VendorCallMiscellaneous7) return false;
			if(first.VendorCallMiscellaneous8 != second.VendorCallMiscellaneous8) return false;
			if(first.VendorCallMiscellaneous9 != second.VendorCallMiscellaneous9) return false;
			if(first.VendorCallMiscellaneous10 != second.VendorCallMiscellaneous10) return false;
			return true;
		}

	}
}
