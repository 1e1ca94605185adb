/*
 * Maps rows of the PortalDynamicCallDetail view onto DTOBasic, one property per column. The
 * columns cover the charged item, its call type and cost, the called number and place, duration
 * and data usage, and ten vendor text fields. They also cover the billing period, the customer
 * code and the vendor invoice. Each property has an NPoco Column and a reflection Column naming
 * the same view column, and ExplicitColumns limits NPoco to those. Query is an empty CommonQuery
 * subclass typed to this DTO, and Copy returns a field-by-field clone.
 */
using System;

using Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;

namespace Unique.DTO.View.PortalDynamicCallDetail
{
	[Serializable]
	[TableOrViewAttribute("PortalDynamicCallDetail")]
	[TableName("PortalDynamicCallDetail")]
	[ExplicitColumns]
	public class DTOBasic: IDTOBase
	{
		/// <summary>
		/// Property names drop the underscores of the column names, so ItemNumberorName keeps the
		/// lowercase "or". The attribute string, not the property name, decides which column is
		/// read.
		/// </summary>
		[Unique.Lib.NPoco.Column("Item_Number_or_Name")]
		[Unique.Utilities.DTO.Reflection.Column("Item_Number_or_Name")]
		public string ItemNumberorName { get; set; }

		[Unique.Lib.NPoco.Column("Call_Type")]
		[Unique.Utilities.DTO.Reflection.Column("Call_Type")]
		public string CallType { get; set; }

		[Unique.Lib.NPoco.Column("Cost")]
		[Unique.Utilities.DTO.Reflection.Column("Cost")]
		public decimal? Cost { get; set; }

		/// <summary>
		/// This is a nullable DateTime, so a row with no charge time maps to null rather than to a
		/// fixed date.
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
		/// Duration is a nullable long and data usage a nullable double, so the two usage measures
		/// have different numeric types and either may be missing.
		/// </summary>
		[Unique.Lib.NPoco.Column("Duration_in_Seconds")]
		[Unique.Utilities.DTO.Reflection.Column("Duration_in_Seconds")]
		public long? DurationinSeconds { get; set; }

		[Unique.Lib.NPoco.Column("Data_Usage_In_KB")]
		[Unique.Utilities.DTO.Reflection.Column("Data_Usage_In_KB")]
		public double? DataUsageInKB { get; set; }

		/// <summary>
		/// The ten Vendor_Charge_Miscellaneous columns are all strings, numbered 1 to 10 in both
		/// the column name and the property name.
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
		/// BillingPeriodGUID is the only non-nullable value-type property here, so every row maps
		/// to some Guid for it. The customer code and vendor invoice GUIDs may be null.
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

		[Unique.Lib.NPoco.Column("VendorInvoiceGUID")]
		[Unique.Utilities.DTO.Reflection.Column("VendorInvoiceGUID")]
		public Guid? VendorInvoiceGUID { get; set; }

		/// <summary>
		/// Invoice and release dates are nullable, like the charge time.
		/// </summary>
		[Unique.Lib.NPoco.Column("Invoice_Date")]
		[Unique.Utilities.DTO.Reflection.Column("Invoice_Date")]
		public DateTime? InvoiceDate { get; set; }

		[Unique.Lib.NPoco.Column("Invoice_Number")]
		[Unique.Utilities.DTO.Reflection.Column("Invoice_Number")]
		public string InvoiceNumber { get; set; }

		[Unique.Lib.NPoco.Column("Release_Date")]
		[Unique.Utilities.DTO.Reflection.Column("Release_Date")]
		public DateTime? ReleaseDate { get; set; }

		public DTOBasic Copy()
		{
			// Shallow copy; every property is a string or a value type, so the clone shares no
			// mutable state with the original.
			return (DTOBasic)this.MemberwiseClone();
		}
	}
	
	public class Query : CommonQuery<DTOBasic>
	{
	}
}
