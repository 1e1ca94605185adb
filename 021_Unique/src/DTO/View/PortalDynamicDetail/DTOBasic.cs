/*
 * Maps one row of the SchemaPortalDynamicDetail view onto a serializable object, for the
 * NPoco-based data layer and for the project's own reflection helpers. Each property carries two
 * Column attributes with the same name, one from each of those namespaces. ExplicitColumns tells
 * NPoco to map only properties that carry its Column attribute. Rows are read through the Query
 * class of this namespace. The column strings have to match SchemaDef and SchemaName here letter
 * for letter.
 */
using System;
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.DTO;
using Unique.Lib.NPoco;

namespace Unique.DTO.View.PortalDynamicDetail
{
	#region ========== class [PortalDynamicDetail] ==========
	/// <summary>
	/// The TableOrView and TableName attributes both name the view and need to agree, since each
	/// comes from a different namespace.
	/// </summary>
	[Serializable]
	[TableOrView("SchemaPortalDynamicDetail")]
	[TableName("SchemaPortalDynamicDetail")]
	[ExplicitColumns]
	public class DTOBasic: IDTOBase
	{
		#region ========== Fields ==========
		/// <summary>
		/// A property added without the NPoco Column attribute is skipped by NPoco under
		/// ExplicitColumns, even when the view has a matching column.
		/// </summary>
		[Unique.Lib.NPoco.Column("Item_Number_or_Name")]
		[Utilities.DTO.Reflection.Column("Item_Number_or_Name")]
		public string ItemNumberorName { get; set; }
		
		[Unique.Lib.NPoco.Column("Call_Type")]
		[Utilities.DTO.Reflection.Column("Call_Type")]
		public string CallType { get; set; }
		
		/// <summary>
		/// The decimal is nullable, so a row with no cost reads as null, not zero.
		/// </summary>
		[Unique.Lib.NPoco.Column("Cost")]
		[Utilities.DTO.Reflection.Column("Cost")]
		public decimal? Cost { get; set; }
		
		[Unique.Lib.NPoco.Column("Date_and_Time")]
		[Utilities.DTO.Reflection.Column("Date_and_Time")]
		public DateTime? DateandTime { get; set; }
		
		[Unique.Lib.NPoco.Column("Called_Number")]
		[Utilities.DTO.Reflection.Column("Called_Number")]
		public string CalledNumber { get; set; }
		
		[Unique.Lib.NPoco.Column("Country")]
		[Utilities.DTO.Reflection.Column("Country")]
		public string Country { get; set; }
		
		[Unique.Lib.NPoco.Column("State")]
		[Utilities.DTO.Reflection.Column("State")]
		public string State { get; set; }
		
		[Unique.Lib.NPoco.Column("City")]
		[Utilities.DTO.Reflection.Column("City")]
		public string City { get; set; }
		
		/// <summary>
		/// The nullable long holds the duration in whole seconds. The column name here spells "in"
		/// with a lower-case i, unlike the charge-detail schema.
		/// </summary>
		[Unique.Lib.NPoco.Column("Duration_in_Seconds")]
		[Utilities.DTO.Reflection.Column("Duration_in_Seconds")]
		public long? DurationinSeconds { get; set; }
		
		/// <summary>
		/// Stored as a nullable double, so usage in KB can hold a fraction, and sums over many rows
		/// can pick up floating-point rounding.
		/// </summary>
		[Unique.Lib.NPoco.Column("Data_Usage_In_KB")]
		[Utilities.DTO.Reflection.Column("Data_Usage_In_KB")]
		public double? DataUsageInKB { get; set; }
		
		/// <summary>
		/// Vendor_Miscellaneous_1 to Vendor_Miscellaneous_10 are ten free-text columns whose
		/// meaning this code doesn't fix.
		/// </summary>
		[Unique.Lib.NPoco.Column("Vendor_Miscellaneous_1")]
		[Utilities.DTO.Reflection.Column("Vendor_Miscellaneous_1")]
		public string VendorMiscellaneous1 { get; set; }
		
		[Unique.Lib.NPoco.Column("Vendor_Miscellaneous_2")]
		[Utilities.DTO.Reflection.Column("Vendor_Miscellaneous_2")]
		public string VendorMiscellaneous2 { get; set; }
		
		[Unique.Lib.NPoco.Column("Vendor_Miscellaneous_3")]
		[Utilities.DTO.Reflection.Column("Vendor_Miscellaneous_3")]
		public string VendorMiscellaneous3 { get; set; }
		
		[Unique.Lib.NPoco.Column("Vendor_Miscellaneous_4")]
		[Utilities.DTO.Reflection.Column("Vendor_Miscellaneous_4")]
		public string VendorMiscellaneous4 { get; set; }
		
		[Unique.Lib.NPoco.Column("Vendor_Miscellaneous_5")]
		[Utilities.DTO.Reflection.Column("Vendor_Miscellaneous_5")]
		public string VendorMiscellaneous5 { get; set; }
		
		[Unique.Lib.NPoco.Column("Vendor_Miscellaneous_6")]
		[Utilities.DTO.Reflection.Column("Vendor_Miscellaneous_6")]
		public string VendorMiscellaneous6 { get; set; }
		
		[Unique.Lib.NPoco.Column("Vendor_Miscellaneous_7")]
		[Utilities.DTO.Reflection.Column("Vendor_Miscellaneous_7")]
		public string VendorMiscellaneous7 { get; set; }
		
		[Unique.Lib.NPoco.Column("Vendor_Miscellaneous_8")]
		[Utilities.DTO.Reflection.Column("Vendor_Miscellaneous_8")]
		public string VendorMiscellaneous8 { get; set; }
		
		[Unique.Lib.NPoco.Column("Vendor_Miscellaneous_9")]
		[Utilities.DTO.Reflection.Column("Vendor_Miscellaneous_9")]
		public string VendorMiscellaneous9 { get; set; }
		
		[Unique.Lib.NPoco.Column("Vendor_Miscellaneous_10")]
		[Utilities.DTO.Reflection.Column("Vendor_Miscellaneous_10")]
		public string VendorMiscellaneous10 { get; set; }
		
		/// <summary>
		/// Unlike the other GUID columns, this property isn't nullable, so it can't represent a
		/// missing billing period.
		/// </summary>
		[Unique.Lib.NPoco.Column("BillingPeriodGUID")]
		[Utilities.DTO.Reflection.Column("BillingPeriodGUID")]
		public Guid BillingPeriodGUID { get; set; }
		
		[Unique.Lib.NPoco.Column("CustomerCodeGUID")]
		[Utilities.DTO.Reflection.Column("CustomerCodeGUID")]
		public Guid? CustomerCodeGUID { get; set; }
		
		[Unique.Lib.NPoco.Column("Customer_Code")]
		[Utilities.DTO.Reflection.Column("Customer_Code")]
		public string CustomerCode { get; set; }
		
		[Unique.Lib.NPoco.Column("Vendor_Name")]
		[Utilities.DTO.Reflection.Column("Vendor_Name")]
		public string VendorName { get; set; }
		
		[Unique.Lib.NPoco.Column("VendorInvoiceGUID")]
		[Utilities.DTO.Reflection.Column("VendorInvoiceGUID")]
		public Guid? VendorInvoiceGUID { get; set; }
		
		[Unique.Lib.NPoco.Column("Invoice_Date")]
		[Utilities.DTO.Reflection.Column("Invoice_Date")]
		public DateTime? InvoiceDate { get; set; }
		
		[Unique.Lib.NPoco.Column("Release_Date")]
		[Utilities.DTO.Reflection.Column("Release_Date")]
		public DateTime? ReleaseDate { get; set; }
		
		#endregion
		
		#region ========== Methods ==========
		/// <summary>
		/// Returns a shallow copy via MemberwiseClone. Every property is a string or a value type,
		/// so setting a property on the copy leaves the original unchanged.
		/// </summary>
		public DTOBasic Copy()
		{
			return (DTOBasic)this.MemberwiseClone();
		}
		#endregion
	}
	#endregion ========== class [dbo.PortalDynamicDetail] End ==========
}
