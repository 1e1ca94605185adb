/*
 * Holds the column names of the PortalDynamicChargeDetail view as compile-time string constants,
 * so query code can name columns without repeating literals. Because they are const fields, each
 * calling assembly gets its own copy of the values when it is built, so a changed value reaches
 * callers only after they are rebuilt. Several names differ from the PortalDynamicDetail set. Here
 * the date column is Charge_Date_and_Time, the duration column spells In with a capital I, and the
 * ten miscellaneous columns use the Vendor_Charge_ prefix instead of Vendor_. Constants from the
 * two sets therefore can't be swapped.
 */
namespace Unique.DTO.View.PortalDynamicChargeDetail
{
	public class SchemaDef
	{
		public const string TableOrViewName = "PortalDynamicChargeDetail";
		public const string FdItemNumberorName = "Item_Number_or_Name";
		public const string FdCallType = "Call_Type";
		public const string FdCost = "Cost";
		public const string FdChargeDateandTime = "Charge_Date_and_Time";
		public const string FdCalledNumber = "Called_Number";
		public const string FdCountry = "Country";
		public const string FdState = "State";
		public const string FdCity = "City";
		public const string FdDurationInSeconds = "Duration_In_Seconds";
		public const string FdDataUsageInKB = "Data_Usage_In_KB";
		public const string FdVendorChargeMiscellaneous1 = "Vendor_Charge_Miscellaneous_1";
		public const string FdVendorChargeMiscellaneous2 = "Vendor_Charge_Miscellaneous_2";
		public const string FdVendorChargeMiscellaneous3 = "Vendor_Charge_Miscellaneous_3";
		public const string FdVendorChargeMiscellaneous4 = "Vendor_Charge_Miscellaneous_4";
		public const string FdVendorChargeMiscellaneous5 = "Vendor_Charge_Miscellaneous_5";
		public const string FdVendorChargeMiscellaneous6 = "Vendor_Charge_Miscellaneous_6";
		public const string FdVendorChargeMiscellaneous7 = "Vendor_Charge_Miscellaneous_7";
		public const string FdVendorChargeMiscellaneous8 = "Vendor_Charge_Miscellaneous_8";
		public const string FdVendorChargeMiscellaneous9 = "Vendor_Charge_Miscellaneous_9";
		public const string FdVendorChargeMiscellaneous10 = "Vendor_Charge_Miscellaneous_10";
		public const string FdBillingPeriodGUID = "BillingPeriodGUID";
		public const string FdCustomerCodeGUID = "CustomerCodeGUID";
		public const string FdCustomerCode = "Customer_Code";
		public const string FdVendorName = "Vendor_Name";
		public const string FdVendorInvoiceGUID = "VendorInvoiceGUID";
		public const string FdInvoiceDate = "Invoice_Date";
		public const string FdReleaseDate = "Release_Date";
	}
}
