/*
 * Gathers the PortalDynamicCallDetail view name and its column names as string constants, so
 * callers can name a column without retyping the literal. Each Fd constant is the bare column name
 * with no table prefix; SchemaName in this namespace returns the same strings and can add the
 * prefix.
 */
using Unique.Utilities.DTO.Reflection;
using Unique.Lib.NPoco;

namespace Unique.DTO.View.PortalDynamicCallDetail
{
    public class SchemaDef
    {
		/// <summary>
		/// Being const, each value is copied into calling assemblies at compile time, so a changed
		/// name reaches them only after they are rebuilt.
		/// </summary>
		public const string TableOrViewName = "PortalDynamicCallDetail";
		public const string FdItemNumberorName = "Item_Number_or_Name";
		public const string FdCallType = "Call_Type";
		public const string FdCost = "Cost";
		public const string FdChargeDateandTime = "Charge_Date_and_Time";
		public const string FdCalledNumber = "Called_Number";
		public const string FdCountry = "Country";
		public const string FdState = "State";
		public const string FdCity = "City";
		public const string FdDurationinSeconds = "Duration_in_Seconds";
		public const string FdDataUsageInKB = "Data_Usage_In_KB";
		/// <summary>
		/// Ten numbered vendor charge columns, 1 through 10, each kept as its own constant.
		/// </summary>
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
		/// <summary>
		/// The GUID columns are spelled without underscores, unlike the worded columns around them;
		/// each constant must match the column text exactly.
		/// </summary>
		public const string FdBillingPeriodGUID = "BillingPeriodGUID";
		public const string FdCustomerCodeGUID = "CustomerCodeGUID";
		public const string FdCustomerCode = "Customer_Code";
		public const string FdVendorName = "Vendor_Name";
		public const string FdVendorInvoiceGUID = "VendorInvoiceGUID";
		public const string FdInvoiceDate = "Invoice_Date";
		public const string FdInvoiceNumber = "Invoice_Number";
		public const string FdReleaseDate = "Release_Date";
	}
}
