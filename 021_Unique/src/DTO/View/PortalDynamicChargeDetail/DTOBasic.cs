/*
 * Describes the PortalDynamicChargeDetail view in two ways: SchemaName returns its column names,
 * and DTOBasic maps one row to an object, with Query closing the shared CommonQuery type over that
 * DTO. SchemaName has one Fn method for each of DTOBasic's 27 mapped columns, and each returns the
 * same text as that property's Column attributes, optionally prefixed with
 * "PortalDynamicChargeDetail.". DTOBasic carries both NPoco and reflection Column attributes on
 * every property so both mapping layers bind identical names. Unlike the report DTO it implements
 * only IDTOBase and has no GUID property, so no single key column is declared here.
 */
using System;
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase;
using Unique.CoreBase.DTO;
using Unique.Lib.NPoco;

namespace Unique.DTO.View.PortalDynamicChargeDetail
{
	/// <summary>
	/// Useful Definition
	///  includeTableName = Output the table Name as prefix
	/// </summary>
	public class SchemaName
	{
		/// <summary>
		/// Takes no flag and returns the bare view name used as the Fn methods' prefix.
		/// </summary>
		public string TableOrViewName()
		{
			return "PortalDynamicChargeDetail";
		}

		/// <summary>
		/// The default call returns "Item_Number_or_Name"; with true it returns
		/// "PortalDynamicChargeDetail.Item_Number_or_Name". Only the flag decides the prefix.
		/// </summary>
		public string FnItemNumberorName(bool includeTableName = false)
		{
			string r = "Item_Number_or_Name";
			if (includeTableName) {
				r = "PortalDynamicChargeDetail." + r;
			}
			return r;
		}

		public string FnCallType(bool includeTableName = false)
		{
			string r = "Call_Type";
			if (includeTableName) {
				r = "PortalDynamicChargeDetail." + r;
			}
			return r;
		}

		/// <summary>
		/// Cost is the column behind the decimal DTOBasic.Cost.
		/// </summary>
		public string FnCost(bool includeTableName = false)
		{
			string r = "Cost";
			if (includeTableName) {
				r = "PortalDynamicChargeDetail." + r;
			}
			return r;
		}

		public string FnChargeDateandTime(bool includeTableName = false)
		{
			string r = "Charge_Date_and_Time";
			if (includeTableName) {
				r = "PortalDynamicChargeDetail." + r;
			}
			return r;
		}

		public string FnCalledNumber(bool includeTableName = false)
		{
			string r = "Called_Number";
			if (includeTableName) {
				r = "PortalDynamicChargeDetail." + r;
			}
			return r;
		}

		public string FnCountry(bool includeTableName = false)
		{
			string r = "Country";
			if (includeTableName) {
				r = "PortalDynamicChargeDetail." + r;
			}
			return r;
		}

		public string FnState(bool includeTableName = false)
		{
			string r = "State";
			if (includeTableName) {
				r = "PortalDynamicChargeDetail." + r;
			}
			return r;
		}

		public string FnCity(bool includeTableName = false)
		{
			string r = "City";
			if (includeTableName) {
				r = "PortalDynamicChargeDetail." + r;
			}
			return r;
		}

		/// <summary>
		/// Returns "Duration_In_Seconds" with a capital "In", the same text as the Column
		/// attributes on DTOBasic.DurationInSeconds.
		/// </summary>
		public string FnDurationInSeconds(bool includeTableName = false)
		{
			string r = "Duration_In_Seconds";
			if (includeTableName) {
				r = "PortalDynamicChargeDetail." + r;
			}
			return r;
		}

		public string FnDataUsageInKB(bool includeTableName = false)
		{
			string r = "Data_Usage_In_KB";
			if (includeTableName) {
				r = "PortalDynamicChargeDetail." + r;
			}
			return r;
		}

		/// <summary>
		/// The ten vendor charge methods differ only in the trailing number, 1 through 10, and
		/// match the ten string properties of the same names.
		/// </summary>
		public string FnVendorChargeMiscellaneous1(bool includeTableName = false)
		{
			string r = "Vendor_Charge_Miscellaneous_1";
			if (includeTableName) {
				r = "PortalDynamicChargeDetail." + r;
			}
			return r;
		}

		public string FnVendorChargeMiscellaneous2(bool includeTableName = false)
		{
			string r = "Vendor_Charge_Miscellaneous_2";
			if (includeTableName) {
				r = "PortalDynamicChargeDetail." + r;
			}
			return r;
		}

		public string FnVendorChargeMiscellaneous3(bool includeTableName = false)
		{
			string r = "Vendor_Charge_Miscellaneous_3";
			if (includeTableName) {
				r = "PortalDynamicChargeDetail." + r;
			}
			return r;
		}

		public string FnVendorChargeMiscellaneous4(bool includeTableName = false)
		{
			string r = "Vendor_Charge_Miscellaneous_4";
			if (includeTableName) {
				r = "PortalDynamicChargeDetail." + r;
			}
			return r;
		}

		public string FnVendorChargeMiscellaneous5(bool includeTableName = false)
		{
			string r = "Vendor_Charge_Miscellaneous_5";
			if (includeTableName) {
				r = "PortalDynamicChargeDetail." + r;
			}
			return r;
		}

		public string FnVendorChargeMiscellaneous6(bool includeTableName = false)
		{
			string r = "Vendor_Charge_Miscellaneous_6";
			if (includeTableName) {
				r = "PortalDynamicChargeDetail." + r;
			}
			return r;
		}

		public string FnVendorChargeMiscellaneous7(bool includeTableName = false)
		{
			string r = "Vendor_Charge_Miscellaneous_7";
			if (includeTableName) {
				r = "PortalDynamicChargeDetail." + r;
			}
			return r;
		}

		public string FnVendorChargeMiscellaneous8(bool includeTableName = false)
		{
			string r = "Vendor_Charge_Miscellaneous_8";
			if (includeTableName) {
				r = "PortalDynamicChargeDetail." + r;
			}
			return r;
		}

		public string FnVendorChargeMiscellaneous9(bool includeTableName = false)
		{
			string r = "Vendor_Charge_Miscellaneous_9";
			if (includeTableName) {
				r = "PortalDynamicChargeDetail." + r;
			}
			return r;
		}

		public string FnVendorChargeMiscellaneous10(bool includeTableName = false)
		{
			string r = "Vendor_Charge_Miscellaneous_10";
			if (includeTableName) {
				r = "PortalDynamicChargeDetail." + r;
			}
			return r;
		}

		/// <summary>
		/// The GUID columns are spelled without underscores; with true this returns
		/// "PortalDynamicChargeDetail.BillingPeriodGUID".
		/// </summary>
		public string FnBillingPeriodGUID(bool includeTableName = false)
		{
			string r = "BillingPeriodGUID";
			if (includeTableName) {
				r = "PortalDynamicChargeDetail." + r;
			}
			return r;
		}

		public string FnCustomerCodeGUID(bool includeTableName = false)
		{
			string r = "CustomerCodeGUID";
			if (includeTableName) {
				r = "PortalDynamicChargeDetail." + r;
			}
			return r;
		}

		/// <summary>
		/// Customer_Code is the text code; CustomerCodeGUID above is a separate column.
		/// </summary>
		public string FnCustomerCode(bool includeTableName = false)
		{
			string r = "Customer_Code";
			if (includeTableName) {
				r = "PortalDynamicChargeDetail." + r;
			}
			return r;
		}

		/// <summary>
		/// Vendor_Name is the column behind the string DTOBasic.VendorName.
		/// </summary>
		public string FnVendorName(bool includeTableName = false)
		{
			string r = "Vendor_Name";
			if (includeTableName) {
				r = "PortalDynamicChargeDetail." + r;
			}
			return r;
		}

		public string FnVendorInvoiceGUID(bool includeTableName = false)
		{
			string r = "VendorInvoiceGUID";
			if (includeTableName) {
				r = "PortalDynamicChargeDetail." + r;
			}
			return r;
		}

		
		/// <summary>
		/// Invoice_Date is the column behind the non-nullable DTOBasic.InvoiceDate.
		/// </summary>
		public string FnInvoiceDate(bool includeTableName = false)
		{
			string r = "Invoice_Date";
			if (includeTableName) {
				r = "PortalDynamicChargeDetail." + r;
			}
			return r;
		}

		/// <summary>
		/// Release_Date is the column behind the nullable DTOBasic.ReleaseDate, so rows may hold
		/// null there.
		/// </summary>
		public string FnReleaseDate(bool includeTableName = false)
		{
			string r = "Release_Date";
			if (includeTableName) {
				r = "PortalDynamicChargeDetail." + r;
			}
			return r;
		}
	}
	
	/// <summary>
	/// Serializable lets the runtime serialize instances; TableOrView and TableName both name the
	/// view, one for each mapping layer, and ExplicitColumns limits NPoco to properties that carry
	/// its Column attribute.
	/// </summary>
	[Serializable]
	[TableOrView("PortalDynamicChargeDetail")]
	[TableName("PortalDynamicChargeDetail")]
	[ExplicitColumns]
	public class DTOBasic : IDTOBase
	{
		/// <summary>
		/// Each property carries the same column text in both Column attributes; a rename must
		/// change both, or the two layers read different columns.
		/// </summary>
		[Unique.Lib.NPoco.Column("Item_Number_or_Name")]
		[Unique.Utilities.DTO.Reflection.Column("Item_Number_or_Name")]
		public string ItemNumberorName { get; set; }
		
		[Unique.Lib.NPoco.Column("Call_Type")]
		[Unique.Utilities.DTO.Reflection.Column("Call_Type")]
		public string CallType { get; set; }
		
		/// <summary>
		/// Cost is a non-nullable decimal, so a new instance starts at 0.
		/// </summary>
		[Unique.Lib.NPoco.Column("Cost")]
		[Unique.Utilities.DTO.Reflection.Column("Cost")]
		public decimal Cost { get; set; }
		
		/// <summary>
		/// Charge_Date_and_Time is nullable, so a row may have no charge time, while InvoiceDate
		/// below is required.
		/// </summary>
		[Unique.Lib.NPoco.Column("Charge_Date_and_Time")]
		[Unique.Utilities.DTO.Reflection.Column("Charge_Date_and_Time")]
		public DateTime? ChargeDateandTime { get; set; }
		
		[Unique.Lib.NPoco.Column("Called_Number")]
		[Unique.Utilities.DTO.Reflection.Column("Called_Number")]
		public string CalledNumber { get; set; }
		
		[Unique.Lib.NPoco.Column("Country")]
		[Unique.Utilities.DTO.Reflection.Column("Country")]
		public string Country { get; set; }
		
		[Unique.Lib.NPoco.Column("State")]
		[Unique.Utilities.DTO.Reflection.Column("State")]
		public string State { get; set; }
		
		[Unique.Lib.NPoco.Column("City")]
		[Unique.Utilities.DTO.Reflection.Column("City")]
		public string City { get; set; }
		
		/// <summary>
		/// A nullable long, holding whole seconds as the column name states; null is allowed.
		/// </summary>
		[Unique.Lib.NPoco.Column("Duration_In_Seconds")]
		[Unique.Utilities.DTO.Reflection.Column("Duration_In_Seconds")]
		public long? DurationInSeconds { get; set; }
		
		/// <summary>
		/// A nullable double, so fractional kilobyte values are kept; null is allowed.
		/// </summary>
		[Unique.Lib.NPoco.Column("Data_Usage_In_KB")]
		[Unique.Utilities.DTO.Reflection.Column("Data_Usage_In_KB")]
		public double? DataUsageInKB { get; set; }
		
		/// <summary>
		/// The ten vendor charge fields are held as strings, so no numeric conversion happens when
		/// a row is loaded.
		/// </summary>
		[Unique.Lib.NPoco.Column("Vendor_Charge_Miscellaneous_1")]
		[Unique.Utilities.DTO.Reflection.Column("Vendor_Charge_Miscellaneous_1")]
		public string VendorChargeMiscellaneous1 { get; set; }
		
		[Unique.Lib.NPoco.Column("Vendor_Charge_Miscellaneous_2")]
		[Unique.Utilities.DTO.Reflection.Column("Vendor_Charge_Miscellaneous_2")]
		public string VendorChargeMiscellaneous2 { get; set; }
		
		[Unique.Lib.NPoco.Column("Vendor_Charge_Miscellaneous_3")]
		[Unique.Utilities.DTO.Reflection.Column("Vendor_Charge_Miscellaneous_3")]
		public string VendorChargeMiscellaneous3 { get; set; }
		
		[Unique.Lib.NPoco.Column("Vendor_Charge_Miscellaneous_4")]
		[Unique.Utilities.DTO.Reflection.Column("Vendor_Charge_Miscellaneous_4")]
		public string VendorChargeMiscellaneous4 { get; set; }
		
		[Unique.Lib.NPoco.Column("Vendor_Charge_Miscellaneous_5")]
		[Unique.Utilities.DTO.Reflection.Column("Vendor_Charge_Miscellaneous_5")]
		public string VendorChargeMiscellaneous5 { get; set; }
		
		[Unique.Lib.NPoco.Column("Vendor_Charge_Miscellaneous_6")]
		[Unique.Utilities.DTO.Reflection.Column("Vendor_Charge_Miscellaneous_6")]
		public string VendorChargeMiscellaneous6 { get; set; }
		
		[Unique.Lib.NPoco.Column("Vendor_Charge_Miscellaneous_7")]
		[Unique.Utilities.DTO.Reflection.Column("Vendor_Charge_Miscellaneous_7")]
		public string VendorChargeMiscellaneous7 { get; set; }
		
		[Unique.Lib.NPoco.Column("Vendor_Charge_Miscellaneous_8")]
		[Unique.Utilities.DTO.Reflection.Column("Vendor_Charge_Miscellaneous_8")]
		public string VendorChargeMiscellaneous8 { get; set; }
		
		[Unique.Lib.NPoco.Column("Vendor_Charge_Miscellaneous_9")]
		[Unique.Utilities.DTO.Reflection.Column("Vendor_Charge_Miscellaneous_9")]
		public string VendorChargeMiscellaneous9 { get; set; }
		
		[Unique.Lib.NPoco.Column("Vendor_Charge_Miscellaneous_10")]
		[Unique.Utilities.DTO.Reflection.Column("Vendor_Charge_Miscellaneous_10")]
		public string VendorChargeMiscellaneous10 { get; set; }
		
		/// <summary>
		/// BillingPeriodGUID is a non-nullable Guid while CustomerCodeGUID below is nullable, the
		/// reverse of the report DTO, where CustomerCodeGUID is required.
		/// </summary>
		[Unique.Lib.NPoco.Column("BillingPeriodGUID")]
		[Unique.Utilities.DTO.Reflection.Column("BillingPeriodGUID")]
		public Guid BillingPeriodGUID { get; set; }
		
		[Unique.Lib.NPoco.Column("CustomerCodeGUID")]
		[Unique.Utilities.DTO.Reflection.Column("CustomerCodeGUID")]
		public Guid? CustomerCodeGUID { get; set; }
		
		[Unique.Lib.NPoco.Column("Customer_Code")]
		[Unique.Utilities.DTO.Reflection.Column("Customer_Code")]
		public string CustomerCode { get; set; }
		
		[Unique.Lib.NPoco.Column("Vendor_Name")]
		[Unique.Utilities.DTO.Reflection.Column("Vendor_Name")]
		public string VendorName { get; set; }
		
		/// <summary>
		/// VendorInvoiceGUID and InvoiceDate are non-nullable, so a new instance holds Guid.Empty
		/// and DateTime.MinValue until set.
		/// </summary>
		[Unique.Lib.NPoco.Column("VendorInvoiceGUID")]
		[Unique.Utilities.DTO.Reflection.Column("VendorInvoiceGUID")]
		public Guid VendorInvoiceGUID { get; set; }
		
		[Unique.Lib.NPoco.Column("Invoice_Date")]
		[Unique.Utilities.DTO.Reflection.Column("Invoice_Date")]
		public DateTime InvoiceDate { get; set; }

		/// <summary>
		/// Release_Date is nullable; null leaves it without a value rather than a default date.
		/// </summary>
		[Unique.Lib.NPoco.Column("Release_Date")]
		[Unique.Utilities.DTO.Reflection.Column("Release_Date")]
		public DateTime? ReleaseDate { get; set; }

		/// <summary>
		/// Shallow copy via MemberwiseClone; every field is a value type, nullable value type or
		/// immutable string, so the copy can be changed without touching the source.
		/// </summary>
		public DTOBasic Copy()
		{
			return (DTOBasic) MemberwiseClone();
		}
	}

	/// <summary>
	/// Used by DAO Query method to take in a set of parameters
	/// </summary>
    public class Query : Unique.CoreBase.Root.DAOCore.DAODataCommand.CommonQuery<DTOBasic>
    {
		
    }
}
