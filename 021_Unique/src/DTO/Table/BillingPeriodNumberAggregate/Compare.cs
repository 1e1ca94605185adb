/*
 * Tests whether two BillingPeriodNumberAggregate rows agree in every mapped column and stops at
 * the first difference. Strings compare by value, and nullable fields use lifted equality, so two
 * nulls match while a null against any value does not.
 */
namespace Unique.DTO.Table.BillingPeriodNumberAggregate
{
    public  class Compare
    {
		public static bool IsMatch(DTOBasic first, DTOBasic second)
		{
			if (!(first.GUID == second.GUID)) return false;
			if (!(first.BillingRunGUID == second.BillingRunGUID)) return false;
			if (!(first.CustomerCode == second.CustomerCode)) return false;
			if (!(first.ItemNumberorName == second.ItemNumberorName)) return false;
			if (!(first.InvoiceNumber == second.InvoiceNumber)) return false;
			// DateTime equality compares ticks only, so two dates with the same ticks but a
			// different Kind still match.
			if (!(first.InvoiceDate == second.InvoiceDate)) return false;
			if (!(first.ItemType == second.ItemType)) return false;
			if (!(first.CallType == second.CallType)) return false;
			if (!(first.VendorName == second.VendorName)) return false;
			if (!(first.OrganizationName == second.OrganizationName)) return false;
			if (!(first.DeviceType == second.DeviceType)) return false;
			if (!(first.PurchaseTrackingNumber == second.PurchaseTrackingNumber)) return false;
			if (!(first.Tariff == second.Tariff)) return false;
			// Decimal equality ignores scale, so 12.5m and 12.50m count as the same total.
			if (!(first.TotalAmount == second.TotalAmount)) return false;
			if (!(first.HasDetail == second.HasDetail)) return false;
			if (!(first.VendorGUID == second.VendorGUID)) return false;
			if (!(first.OrganizationGUID == second.OrganizationGUID)) return false;
			if (!(first.CustomerCodeGUID == second.CustomerCodeGUID)) return false;

			return true;
		}
	}
}
