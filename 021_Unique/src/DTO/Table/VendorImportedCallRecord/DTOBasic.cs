/*
 * Represents one row of the VendorImportedCallRecord table as a flat set of typed properties that
 * two mapping layers read. Each property carries an NPoco Column attribute and an in-house
 * reflection Column attribute, and both name the same database column. Underscored column names
 * such as Call_Date_and_Time bind to property names without underscores only through those
 * attributes. The same strings appear again in the SchemaDef constants and the SchemaName methods.
 * A renamed or added column therefore has to be changed in every one of those places, and checked
 * in Compare.IsMatch, or the copies disagree.
 */
using System;
using System.ComponentModel.DataAnnotations;
using Unique.CoreBase.DTO;
using Unique.Utilities.DTO.Reflection;
using Unique.Lib.NPoco;


namespace Unique.DTO.Table.VendorImportedCallRecord
{
	/// <summary>
	/// GUID is marked as the key twice: the class-level NPoco PrimaryKey names the GUID column, and
	/// the reflection PrimaryKey marks the GUID property. ExplicitColumns makes NPoco map only the
	/// properties that have its Column attribute, so NPoco skips any property added without one.
	/// The Nullable&lt;Guid&gt;, Nullable&lt;byte&gt; and Nullable&lt;decimal&gt; properties can
	/// hold nulls, while VendorInvoiceFileGUID, CallDateandTime, DurationInSeconds, DataUsageInKB
	/// and Cost are plain value types that cannot. A newly constructed object holds Guid.Empty in
	/// GUID and VendorInvoiceFileGUID, DateTime.MinValue in CallDateandTime, zero in the numeric
	/// fields, and null in every string and nullable property.
	/// </summary>
	[Serializable]
	[TableOrView("VendorImportedCallRecord")]
	[TableName("VendorImportedCallRecord")]
	[Unique.Lib.NPoco.PrimaryKey("GUID")]
	[ExplicitColumns]
	public class DTOBasic: IDTOBase, GUIDField
	{
		#region Fields 

		/// <summary>
		/// GUID
		/// </summary>
		[Unique.Utilities.DTO.Reflection.PrimaryKey]
		[Unique.Utilities.DTO.Reflection.Column("GUID")]
		[Unique.Lib.NPoco.Column("GUID")]
		public Guid GUID { get; set; }
		
		/// <summary>
		/// SiteGUID
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column("SiteGUID")]
		[Unique.Lib.NPoco.Column("SiteGUID")]
		public Nullable<Guid> SiteGUID { get; set; }
		
		/// <summary>
		/// SubscriberGUID
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column("SubscriberGUID")]
		[Unique.Lib.NPoco.Column("SubscriberGUID")]
		public Nullable<Guid> SubscriberGUID { get; set; }
		
		/// <summary>
		/// OrganizationGUID
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column("OrganizationGUID")]
		[Unique.Lib.NPoco.Column("OrganizationGUID")]
		public Nullable<Guid> OrganizationGUID { get; set; }
		
		/// <summary>
		/// CustomerCodeGUID
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column("CustomerCodeGUID")]
		[Unique.Lib.NPoco.Column("CustomerCodeGUID")]
		public Nullable<Guid> CustomerCodeGUID { get; set; }
		
		/// <summary>
		/// BillingAccountGUID
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column("BillingAccountGUID")]
		[Unique.Lib.NPoco.Column("BillingAccountGUID")]
		public Nullable<Guid> BillingAccountGUID { get; set; }
		
		/// <summary>
		/// BillingFundedProgramGUID
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column("BillingFundedProgramGUID")]
		[Unique.Lib.NPoco.Column("BillingFundedProgramGUID")]
		public Nullable<Guid> BillingFundedProgramGUID { get; set; }
		
		/// <summary>
		/// FundedAccountAssocGUID
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column("FundedAccountAssocGUID")]
		[Unique.Lib.NPoco.Column("FundedAccountAssocGUID")]
		public Nullable<Guid> FundedAccountAssocGUID { get; set; }
		
		/// <summary>
		/// VendorInvoiceFileGUID
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column("VendorInvoiceFileGUID")]
		[Unique.Lib.NPoco.Column("VendorInvoiceFileGUID")]
		public Guid VendorInvoiceFileGUID { get; set; }
		
		/// <summary>
		/// BillingRunGUID
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column("BillingRunGUID")]
		[Unique.Lib.NPoco.Column("BillingRunGUID")]
		public Nullable<Guid> BillingRunGUID { get; set; }
		
		/// <summary>
		/// Call_Date_and_Time
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column("Call_Date_and_Time")]
		[Unique.Lib.NPoco.Column("Call_Date_and_Time")]
		public DateTime CallDateandTime { get; set; }
		
		/// <summary>
		/// Extension
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column("Extension")]
		[Unique.Lib.NPoco.Column("Extension")]
		public string Extension { get; set; }
		
		/// <summary>
		/// Item_Type
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column("Item_Type")]
		[Unique.Lib.NPoco.Column("Item_Type")]
		public Nullable<byte> ItemType { get; set; }
		
		/// <summary>
		/// Commercial_Number
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column("Commercial_Number")]
		[Unique.Lib.NPoco.Column("Commercial_Number")]
		public string CommercialNumber { get; set; }
		
		/// <summary>
		/// Call_Type
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column("Call_Type")]
		[Unique.Lib.NPoco.Column("Call_Type")]
		public string CallType { get; set; }
		
		/// <summary>
		/// Auth_Code
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column("Auth_Code")]
		[Unique.Lib.NPoco.Column("Auth_Code")]
		public string AuthCode { get; set; }
		
		/// <summary>
		/// Country
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column("Country")]
		[Unique.Lib.NPoco.Column("Country")]
		public string Country { get; set; }
		
		/// <summary>
		/// State
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column("State")]
		[Unique.Lib.NPoco.Column("State")]
		public string State { get; set; }
		
		/// <summary>
		/// City
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column("City")]
		[Unique.Lib.NPoco.Column("City")]
		public string City { get; set; }
		
		/// <summary>
		/// Called_Number
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column("Called_Number")]
		[Unique.Lib.NPoco.Column("Called_Number")]
		public string CalledNumber { get; set; }
		
		/// <summary>
		/// Duration_In_Seconds
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column("Duration_In_Seconds")]
		[Unique.Lib.NPoco.Column("Duration_In_Seconds")]
		public long DurationInSeconds { get; set; }
		
		/// <summary>
		/// Data_Usage_In_KB
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column("Data_Usage_In_KB")]
		[Unique.Lib.NPoco.Column("Data_Usage_In_KB")]
		public double DataUsageInKB { get; set; }
		
		/// <summary>
		/// Cost
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column("Cost")]
		[Unique.Lib.NPoco.Column("Cost")]
		public decimal Cost { get; set; }
		
		/// <summary>
		/// CurrencyExchangeRateDetailGUID
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column("CurrencyExchangeRateDetailGUID")]
		[Unique.Lib.NPoco.Column("CurrencyExchangeRateDetailGUID")]
		public Nullable<Guid> CurrencyExchangeRateDetailGUID { get; set; }
		
		/// <summary>
		/// Foreign_Currency
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column("Foreign_Currency")]
		[Unique.Lib.NPoco.Column("Foreign_Currency")]
		public Nullable<decimal> ForeignCurrency { get; set; }
		
		/// <summary>
		/// Tariff
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column("Tariff")]
		[Unique.Lib.NPoco.Column("Tariff")]
		public string Tariff { get; set; }
		
		/// <summary>
		/// Vendor_Call_Miscellaneous_1
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column("Vendor_Call_Miscellaneous_1")]
		[Unique.Lib.NPoco.Column("Vendor_Call_Miscellaneous_1")]
		public string VendorCallMiscellaneous1 { get; set; }
		
		/// <summary>
		/// Vendor_Call_Miscellaneous_2
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column("Vendor_Call_Miscellaneous_2")]
		[Unique.Lib.NPoco.Column("Vendor_Call_Miscellaneous_2")]
		public string VendorCallMiscellaneous2 { get; set; }
		
		/// <summary>
		/// Vendor_Call_Miscellaneous_3
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column("Vendor_Call_Miscellaneous_3")]
		[Unique.Lib.NPoco.Column("Vendor_Call_Miscellaneous_3")]
		public string VendorCallMiscellaneous3 { get; set; }
		
		/// <summary>
		/// Vendor_Call_Miscellaneous_4
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column("Vendor_Call_Miscellaneous_4")]
		[Unique.Lib.NPoco.Column("Vendor_Call_Miscellaneous_4")]
		public string VendorCallMiscellaneous4 { get; set; }
		
		/// <summary>
		/// Vendor_Call_Miscellaneous_5
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column("Vendor_Call_Miscellaneous_5")]
		[Unique.Lib.NPoco.Column("Vendor_Call_Miscellaneous_5")]
		public string VendorCallMiscellaneous5 { get; set; }
		
		/// <summary>
		/// Vendor_Call_Miscellaneous_6
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column("Vendor_Call_Miscellaneous_6")]
		[Unique.Lib.NPoco.Column("Vendor_Call_Miscellaneous_6")]
		public string VendorCallMiscellaneous6 { get; set; }
		
		/// <summary>
		/// Vendor_Call_Miscellaneous_7
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column("Vendor_Call_Miscellaneous_7")]
		[Unique.Lib.NPoco.Column("Vendor_Call_Miscellaneous_7")]
		public string VendorCallMiscellaneous7 { get; set; }
		
		/// <summary>
		/// Vendor_Call_Miscellaneous_8
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column("Vendor_Call_Miscellaneous_8")]
		[Unique.Lib.NPoco.Column("Vendor_Call_Miscellaneous_8")]
		public string VendorCallMiscellaneous8 { get; set; }
		
		/// <summary>
		/// Vendor_Call_Miscellaneous_9
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column("Vendor_Call_Miscellaneous_9")]
		[Unique.Lib.NPoco.Column("Vendor_Call_Miscellaneous_9")]
		public string VendorCallMiscellaneous9 { get; set; }
		
		/// <summary>
		/// Vendor_Call_Miscellaneous_10
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column("Vendor_Call_Miscellaneous_10")]
		[Unique.Lib.NPoco.Column("Vendor_Call_Miscellaneous_10")]
		public string VendorCallMiscellaneous10 { get; set; }
		
		
		#endregion
	
		#region Default Methods
		
		/// <summary>
		/// Returns a new object with every property value copied from this one. MemberwiseClone
		/// copies fields shallowly, and that still yields a fully separate copy here. The Guid,
		/// DateTime, long, double, decimal and nullable values are copied outright, and strings are
		/// immutable, so setting a property on either object never shows on the other. The copy
		/// keeps the same GUID value, which is the primary-key column. To store the copy as a new
		/// row, its GUID has to be replaced first.
		/// </summary>
		public DTOBasic Copy()
		{
			// MemberwiseClone returns object, so the cast is needed. The cast always succeeds,
			// because the clone has the runtime type of this instance, which is DTOBasic or a
			// class derived from it. No constructor runs during cloning; the clone's fields are
			// taken directly from the original's. The class's Serializable mark plays no part
			// here, because this copy does not go through serialization.
			return (DTOBasic)this.MemberwiseClone();
		}
		#endregion
	}
}
