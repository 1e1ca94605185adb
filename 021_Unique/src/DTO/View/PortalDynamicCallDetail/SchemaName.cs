/*
 * Hands out the PortalDynamicCallDetail column names through instance methods, optionally
 * qualified with the view name. Every Fn method starts from the bare column name and, only when
 * includeTableName is true, prefixes it with "PortalDynamicCallDetail." including the dot; the
 * flag defaults to false. The class holds no fields, so any instance gives the same results and
 * one can be shared freely. The strings are literals repeated in each method rather than read from
 * SchemaDef, so a renamed column must be changed in both classes.
 */
using Unique.Utilities.DTO.Reflection;
using Unique.Lib.NPoco;

namespace Unique.DTO.View.PortalDynamicCallDetail
{
	/// <summary>
	/// Useful Definition
	///  includeTableName = 表名称作为前缀输出的工具符
	/// </summary>
    public class SchemaName
    {
		/// <summary>
		/// Takes no flag and returns the bare view name, the same text each Fn method uses as its
		/// prefix.
		/// </summary>
		public string TableOrViewName()
		{
			return "PortalDynamicCallDetail";
		}

		/// <summary>
		/// With the default flag this returns "Item_Number_or_Name"; called with true it returns
		/// "PortalDynamicCallDetail.Item_Number_or_Name".
		/// </summary>
		public string FnItemNumberorName(bool includeTableName = false)
		{
			string r = "Item_Number_or_Name";
			// The prefix is joined with a plain dot; no brackets or quotes are added around either
			// part, so the names are used exactly as written.
			if (includeTableName) {
				r = "PortalDynamicCallDetail." + r;
			}
			return r;
		}

		public string FnCallType(bool includeTableName = false)
		{
			string r = "Call_Type";
			if (includeTableName) {
				r = "PortalDynamicCallDetail." + r;
			}
			return r;
		}

		public string FnCost(bool includeTableName = false)
		{
			string r = "Cost";
			if (includeTableName) {
				r = "PortalDynamicCallDetail." + r;
			}
			return r;
		}

		public string FnChargeDateandTime(bool includeTableName = false)
		{
			string r = "Charge_Date_and_Time";
			if (includeTableName) {
				r = "PortalDynamicCallDetail." + r;
			}
			return r;
		}

		public string FnCalledNumber(bool includeTableName = false)
		{
			string r = "Called_Number";
			if (includeTableName) {
				r = "PortalDynamicCallDetail." + r;
			}
			return r;
		}

		public string FnCountry(bool includeTableName = false)
		{
			string r = "Country";
			if (includeTableName) {
				r = "PortalDynamicCallDetail." + r;
			}
			return r;
		}

		public string FnState(bool includeTableName = false)
		{
			string r = "State";
			if (includeTableName) {
				r = "PortalDynamicCallDetail." + r;
			}
			return r;
		}

		public string FnCity(bool includeTableName = false)
		{
			string r = "City";
			if (includeTableName) {
				r = "PortalDynamicCallDetail." + r;
			}
			return r;
		}

		/// <summary>
		/// Returns "Duration_in_Seconds" with a lowercase "in", the same text as
		/// SchemaDef.FdDurationinSeconds.
		/// </summary>
		public string FnDurationinSeconds(bool includeTableName = false)
		{
			string r = "Duration_in_Seconds";
			if (includeTableName) {
				r = "PortalDynamicCallDetail." + r;
			}
			return r;
		}

		public string FnDataUsageInKB(bool includeTableName = false)
		{
			string r = "Data_Usage_In_KB";
			if (includeTableName) {
				r = "PortalDynamicCallDetail." + r;
			}
			return r;
		}

		/// <summary>
		/// The ten vendor charge methods, 1 through 10, differ only in the trailing number of the
		/// column name.
		/// </summary>
		public string FnVendorChargeMiscellaneous1(bool includeTableName = false)
		{
			string r = "Vendor_Charge_Miscellaneous_1";
			if (includeTableName) {
				r = "PortalDynamicCallDetail." + r;
			}
			return r;
		}

		public string FnVendorChargeMiscellaneous2(bool includeTableName = false)
		{
			string r = "Vendor_Charge_Miscellaneous_2";
			if (includeTableName) {
				r = "PortalDynamicCallDetail." + r;
			}
			return r;
		}

		public string FnVendorChargeMiscellaneous3(bool includeTableName = false)
		{
			string r = "Vendor_Charge_Miscellaneous_3";
			if (includeTableName) {
				r = "PortalDynamicCallDetail." + r;
			}
			return r;
		}

		public string FnVendorChargeMiscellaneous4(bool includeTableName = false)
		{
			string r = "Vendor_Charge_Miscellaneous_4";
			if (includeTableName) {
				r = "PortalDynamicCallDetail." + r;
			}
			return r;
		}

		public string FnVendorChargeMiscellaneous5(bool includeTableName = false)
		{
			string r = "Vendor_Charge_Miscellaneous_5";
			if (includeTableName) {
				r = "PortalDynamicCallDetail." + r;
			}
			return r;
		}

		public string FnVendorChargeMiscellaneous6(bool includeTableName = false)
		{
			string r = "Vendor_Charge_Miscellaneous_6";
			if (includeTableName) {
				r = "PortalDynamicCallDetail." + r;
			}
			return r;
		}

		public string FnVendorChargeMiscellaneous7(bool includeTableName = false)
		{
			string r = "Vendor_Charge_Miscellaneous_7";
			if (includeTableName) {
				r = "PortalDynamicCallDetail." + r;
			}
			return r;
		}

		public string FnVendorChargeMiscellaneous8(bool includeTableName = false)
		{
			string r = "Vendor_Charge_Miscellaneous_8";
			if (includeTableName) {
				r = "PortalDynamicCallDetail." + r;
			}
			return r;
		}

		public string FnVendorChargeMiscellaneous9(bool includeTableName = false)
		{
			string r = "Vendor_Charge_Miscellaneous_9";
			if (includeTableName) {
				r = "PortalDynamicCallDetail." + r;
			}
			return r;
		}

		public string FnVendorChargeMiscellaneous10(bool includeTableName = false)
		{
			string r = "Vendor_Charge_Miscellaneous_10";
			if (includeTableName) {
				r = "PortalDynamicCallDetail." + r;
			}
			return r;
		}

		/// <summary>
		/// The GUID columns follow the same pattern; with true this returns
		/// "PortalDynamicCallDetail.BillingPeriodGUID".
		/// </summary>
		public string FnBillingPeriodGUID(bool includeTableName = false)
		{
			string r = "BillingPeriodGUID";
			if (includeTableName) {
				r = "PortalDynamicCallDetail." + r;
			}
			return r;
		}

		public string FnCustomerCodeGUID(bool includeTableName = false)
		{
			string r = "CustomerCodeGUID";
			if (includeTableName) {
				r = "PortalDynamicCallDetail." + r;
			}
			return r;
		}

		/// <summary>
		/// Customer_Code and CustomerCodeGUID are two distinct columns; this method returns the
		/// underscored one, not the GUID.
		/// </summary>
		public string FnCustomerCode(bool includeTableName = false)
		{
			string r = "Customer_Code";
			if (includeTableName) {
				r = "PortalDynamicCallDetail." + r;
			}
			return r;
		}

		public string FnVendorName(bool includeTableName = false)
		{
			string r = "Vendor_Name";
			if (includeTableName) {
				r = "PortalDynamicCallDetail." + r;
			}
			return r;
		}

		public string FnVendorInvoiceGUID(bool includeTableName = false)
		{
			string r = "VendorInvoiceGUID";
			if (includeTableName) {
				r = "PortalDynamicCallDetail." + r;
			}
			return r;
		}

		/// <summary>
		/// Invoice_Date and Invoice_Number, which follows, are returned with underscores like the
		/// other worded columns.
		/// </summary>
		public string FnInvoiceDate(bool includeTableName = false)
		{
			string r = "Invoice_Date";
			if (includeTableName) {
				r = "PortalDynamicCallDetail." + r;
			}
			return r;
		}

		public string FnInvoiceNumber(bool includeTableName = false)
		{
			string r = "Invoice_Number";
			if (includeTableName) {
				r = "PortalDynamicCallDetail." + r;
			}
			return r;
		}

		/// <summary>
		/// Last of the column methods; like the rest, a false or omitted flag yields just
		/// "Release_Date".
		/// </summary>
		public string FnReleaseDate(bool includeTableName = false)
		{
			string r = "Release_Date";
			if (includeTableName) {
				r = "PortalDynamicCallDetail." + r;
			}
			return r;
		}
	}
    
}
