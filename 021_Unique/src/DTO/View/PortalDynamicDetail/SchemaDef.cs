/*
 * Holds the view name and column names of SchemaPortalDynamicDetail as const strings, matching the
 * Column attributes on DTOBasic and the strings SchemaName returns. Being compile-time constants,
 * they can appear in attributes and switch cases, and each caller keeps its own copy until it is
 * rebuilt. Unlike the charge-detail set, the view name here begins with Schema. These columns are
 * spelled Date_and_Time, Duration_in_Seconds and Vendor_Miscellaneous_, where that set uses other
 * spellings.
 */
namespace Unique.DTO.View.PortalDynamicDetail
{
	public class SchemaDef
	{
		public const string TableOrViewName = "SchemaPortalDynamicDetail";
		public const string FdItemNumberorName = "Item_Number_or_Name";
		public const string FdCallType = "Call_Type";
		public const string FdCost = "Cost";
		public const string FdDateandTime = "Date_and_Time";
		public const string FdCalledNumber = "Called_Number";
		public const string FdCountry = "Country";
		public const string FdState = "State";
		public const string FdCity = "City";
		public const string FdDurationinSeconds = "Duration_in_Seconds";
		public const string FdDataUsageInKB = "Data_Usage_In_KB";
		public const string FdVendorMiscellaneous1 = "Vendor_Miscellaneous_1";
		public const string FdVendorMiscellaneous2 = "Vendor_Miscellaneous_2";
		public const string FdVendorMiscellaneous3 = "Vendor_Miscellaneous_3";
		public const string FdVendorMiscellaneous4 = "Vendor_Miscellaneous_4";
		public const string FdVendorMiscellaneous5 = "Vendor_Miscellaneous_5";
		public const string FdVendorMiscellaneous6 = "Vendor_Miscellaneous_6";
		public const string FdVendorMiscellaneous7 = "Vendor_Miscellaneous_7";
		public const string FdVendorMiscellaneous8 = "Vendor_Miscellaneous_8";
		public const string FdVendorMiscellaneous9 = "Vendor_Miscellaneous_9";
		public const string FdVendorMiscellaneous10 = "Vendor_Miscellaneous_10";
		public const string FdBillingPeriodGUID = "BillingPeriodGUID";
		public const string FdCustomerCodeGUID = "CustomerCodeGUID";
		public const string FdCustomerCode = "Customer_Code";
		public const string FdVendorName = "Vendor_Name";
		public const string FdVendorInvoiceGUID = "VendorInvoiceGUID";
		public const string FdInvoiceDate = "Invoice_Date";
		public const string FdReleaseDate = "Release_Date";
	}
}
