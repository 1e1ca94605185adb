using System;

using Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;

namespace Unique.DTO.View.PortalDynamicCallDetail
{
	/// <summary>
	/// Row shape for the PortalDynamicCallDetail view. Each property has NPoco's Column and the
	/// project's ColumnAttribute, and both must name the same view column. Under ExplicitColumns,
	/// NPoco maps only properties marked Column, so a property without one is never filled.
	/// </summary>
	[Serializable]
	[TableOrViewAttribute("PortalDynamicCallDetail")]
	[TableName("PortalDynamicCallDetail")]
	[ExplicitColumns]
	public class DTOBasic: IDTOBase
	{
		[Column("Item_Number_or_Name")]
		[ColumnAttribute("Item_Number_or_Name")]
		public string ItemNumberorName { get; set; }

		[Column("Call_Type")]
		[ColumnAttribute("Call_Type")]
		public string CallType { get; set; }

		/// <summary>
		/// Cost is decimal? while DataUsageInKB is double?, so sums of Cost stay exact and sums of
		/// data usage can carry floating-point rounding.
		/// </summary>
		[Column("Cost")]
		[ColumnAttribute("Cost")]
		public decimal? Cost { get; set; }

		[Column("Charge_Date_and_Time")]
		[ColumnAttribute("Charge_Date_and_Time")]
		public DateTime? ChargeDateandTime { get; set; }

		[Column("Called_Number")]
		[ColumnAttribute("Called_Number")]
		public string CalledNumber { get; set; }

		[Column("Country")]
		[ColumnAttribute("Country")]
		public string Country { get; set; }

		[Column("State")]
		[ColumnAttribute("State")]
		public string State { get; set; }

		[Column("City")]
		[ColumnAttribute("City")]
		public string City { get; set; }

		[Column("Duration_in_Seconds")]
		[ColumnAttribute("Duration_in_Seconds")]
		public long? DurationinSeconds { get; set; }

		[Column("Data_Usage_In_KB")]
		[ColumnAttribute("Data_Usage_In_KB")]
		public double? DataUsageInKB { get; set; }

		[Column("Vendor_Charge_Miscellaneous_1")]
		[ColumnAttribute("Vendor_Charge_Miscellaneous_1")]
		public string VendorChargeMiscellaneous1 { get; set; }

		[Column("Vendor_Charge_Miscellaneous_2")]
		[ColumnAttribute("Vendor_Charge_Miscellaneous_2")]
		public string VendorChargeMiscellaneous2 { get; set; }

		[Column("Vendor_Charge_Miscellaneous_3")]
		[ColumnAttribute("Vendor_Charge_Miscellaneous_3")]
		public string VendorChargeMiscellaneous3 { get; set; }

		[Column("Vendor_Charge_Miscellaneous_4")]
		[ColumnAttribute("Vendor_Charge_Miscellaneous_4")]
		public string VendorChargeMiscellaneous4 { get; set; }

		[Column("Vendor_Charge_Miscellaneous_5")]
		[ColumnAttribute("Vendor_Charge_Miscellaneous_5")]
		public string VendorChargeMiscellaneous5 { get; set; }

		[Column("Vendor_Charge_Miscellaneous_6")]
		[ColumnAttribute("Vendor_Charge_Miscellaneous_6")]
		public string VendorChargeMiscellaneous6 { get; set; }

		[Column("Vendor_Charge_Miscellaneous_7")]
		[ColumnAttribute("Vendor_Charge_Miscellaneous_7")]
		public string VendorChargeMiscellaneous7 { get; set; }

		[Column("Vendor_Charge_Miscellaneous_8")]
		[ColumnAttribute("Vendor_Charge_Miscellaneous_8")]
		public string VendorChargeMiscellaneous8 { get; set; }

		[Column("Vendor_Charge_Miscellaneous_9")]
		[ColumnAttribute("Vendor_Charge_Miscellaneous_9")]
		public string VendorChargeMiscellaneous9 { get; set; }

		[Column("Vendor_Charge_Miscellaneous_10")]
		[ColumnAttribute("Vendor_Charge_Miscellaneous_10")]
		public string VendorChargeMiscellaneous10 { get; set; }

		/// <summary>
		/// BillingPeriodGUID is the only non-nullable column in this view; an unset value reads as
		/// Guid.Empty.
		/// </summary>
		[Column("BillingPeriodGUID")]
		[ColumnAttribute("BillingPeriodGUID")]
		public Guid BillingPeriodGUID { get; set; }

		[Column("CustomerCodeGUID")]
		[ColumnAttribute("CustomerCodeGUID")]
		public Guid? CustomerCodeGUID { get; set; }

		[Column("Customer_Code")]
		[ColumnAttribute("Customer_Code")]
		public string CustomerCode { get; set; }

		[Column("Vendor_Name")]
		[ColumnAttribute("Vendor_Name")]
		public string VendorName { get; set; }

		[Column("VendorInvoiceGUID")]
		[ColumnAttribute("VendorInvoiceGUID")]
		public Guid? VendorInvoiceGUID { get; set; }

		[Column("Invoice_Date")]
		[ColumnAttribute("Invoice_Date")]
		public DateTime? InvoiceDate { get; set; }

		[Column("Invoice_Number")]
		[ColumnAttribute("Invoice_Number")]
		public string InvoiceNumber { get; set; }

		[Column("Release_Date")]
		[ColumnAttribute("Release_Date")]
		public DateTime? ReleaseDate { get; set; }

		/// <summary>
		/// Shallow copy. Every property is a value type or an immutable string, so setting a
		/// property on the copy leaves the original unchanged.
		/// </summary>
		public DTOBasic Copy()
		{
			return (DTOBasic)this.MemberwiseClone();
		}
	}
	
	/// <summary>
	/// Empty subclass that gives this view its own query type over CommonQuery.
	/// </summary>
	public class Query : CommonQuery<DTOBasic>
	{
	}
}
