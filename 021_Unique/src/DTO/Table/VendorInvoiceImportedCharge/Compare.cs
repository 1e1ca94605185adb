/*
 * Compares two imported vendor charge rows field by field over every property of the DTO, and
 * reports a match only if all of them agree.
 */
using System;

namespace Unique.DTO.Table.VendorInvoiceImportedCharge
{
    public class Compare
    {
		/// <summary>
		/// Returns false at the first differing field. A null argument throws, since members are
		/// read without a check. A property added to DTOBasic must also be added here, or
		/// differences in it will go unnoticed.
		/// </summary>
		public static Boolean IsMatch(DTOBasic first, DTOBasic second)
        {
			if (first.GUID != second.GUID) return false;
			if (first.VendorImportFileGUID != second.VendorImportFileGUID) return false;
			// Nullable fields use lifted equality: two nulls match, but null against any value
			// does not.
			if (first.BillingRunGUID != second.BillingRunGUID) return false;
			// String fields compare ordinally and case-sensitively, so null and an empty string
			// count as different.
			if (first.ItemNumberorName != second.ItemNumberorName) return false;
			if (first.ItemType != second.ItemType) return false;
			if (first.CommercialNumber != second.CommercialNumber) return false;
			if (first.CallType != second.CallType) return false;
			// Decimal equality ignores trailing zeros, so 1.50m and 1.5m match.
			if (first.Cost != second.Cost) return false;
			if (first.ForeignCurrencyCost != second.ForeignCurrencyCost) return false;
			if (first.Tariff != second.Tariff) return false;
			// DateTime equality compares ticks only; the Kind is not considered.
			if (first.ChargeDateandTime != second.ChargeDateandTime) return false;
			if (first.ChargeType != second.ChargeType) return false;
			if (first.OrderNumber != second.OrderNumber) return false;
			if (first.EquipmentName != second.EquipmentName) return false;
			if (first.VendorEquipmentName != second.VendorEquipmentName) return false;
			if (first.Quantity != second.Quantity) return false;
			if (first.SiteGUID != second.SiteGUID) return false;
			if (first.SubscriberGUID != second.SubscriberGUID) return false;
			if (first.OrganizationGUID != second.OrganizationGUID) return false;
			if (first.CustomerCodeGUID != second.CustomerCodeGUID) return false;
			if (first.BillingAccountGUID != second.BillingAccountGUID) return false;
			if (first.BillingFundedProgramGUID != second.BillingFundedProgramGUID) return false;
			if (first.FundedAccountAssocGUID != second.FundedAccountAssocGUID) return false;
			if (first.CurrencyExchangeRateDetailGUID != second.CurrencyExchangeRateDetailGUID) return false;
			if (first.VendorChargeMiscellaneous1 != second.VendorChargeMiscellaneous1) return false;
			if (first.VendorChargeMiscellaneous2 != second.VendorChargeMiscellaneous2) return false;
			if (first.VendorChargeMiscellaneous3 != second.VendorChargeMiscellaneous3) return false;
			if (first.VendorChargeMiscellaneous4 != second.VendorChargeMiscellaneous4) return false;
			if (first.VendorChargeMiscellaneous5 != second.VendorChargeMiscellaneous5) return false;
			if (first.VendorChargeMiscellaneous6 != second.VendorChargeMiscellaneous6) return false;
			if (first.VendorChargeMiscellaneous7 != second.VendorChargeMiscellaneous7) return false;
			if (first.VendorChargeMiscellaneous8 != second.VendorChargeMiscellaneous8) return false;
			if (first.VendorChargeMiscellaneous9 != second.VendorChargeMiscellaneous9) return false;
			if (first.VendorChargeMiscellaneous10 != second.VendorChargeMiscellaneous10) return false;
            return true;
        }
    }
}
