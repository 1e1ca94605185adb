/*
 * Carries one row of the VendorInvoiceCallChargeSummaryAll view. Each property is tagged twice,
 * once with the Unique.Utilities reflection ColumnAttribute and once with the NPoco Column
 * attribute, and both name the same column. ExplicitColumns tells NPoco to map only properties
 * that carry Column, so a property added without that attribute is skipped when rows are read.
 * Copy returns a shallow clone, and since every property is a string or a value type, the clone
 * shares no mutable state with the source.
 */
using System;

using Unique.CoreBase;

using Unique.Utilities.DTO.Reflection;
using Unique.Lib.NPoco;
using Unique.CoreBase.DTO;

namespace Unique.DTO.View.VendorInvoiceCallChargeSummaryAll
{
	[Serializable()]	
	[TableOrView("VendorInvoiceCallChargeSummaryAll")]
	[TableName("VendorInvoiceCallChargeSummaryAll")]
	[ExplicitColumns]
	public class DTOBasic : IDTOBase, GUIDField
	{
		/// <summary>
		/// The two attribute texts must agree with each other and with SchemaDef.FdGUID. Nothing
		/// here checks that they match.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("GUID")]		
		[Unique.Lib.NPoco.Column("GUID")]			
		public System.Guid GUID{get;set;}

		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Invoice_Number")]		
		[Unique.Lib.NPoco.Column("Invoice_Number")]			
		public string InvoiceNumber{get;set;}

		/// <summary>
		/// InvoiceDate is a non-nullable DateTime, unlike the nullable totals and GUIDs below, so a
		/// new instance holds DateTime.MinValue until it is filled.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Invoice_Date")]		
		[Unique.Lib.NPoco.Column("Invoice_Date")]			
		public System.DateTime InvoiceDate{get;set;}

		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Vendor_Name")]		
		[Unique.Lib.NPoco.Column("Vendor_Name")]			
		public string VendorName{get;set;}

		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Directory_Number")]		
		[Unique.Lib.NPoco.Column("Directory_Number")]			
		public string DirectoryNumber{get;set;}

		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Commercial_Number")]		
		[Unique.Lib.NPoco.Column("Commercial_Number")]			
		public string CommercialNumber{get;set;}

		/// <summary>
		/// The totals and the record count are nullable, so a missing value stays null and is not
		/// confused with 0.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Total_Cost")]		
		[Unique.Lib.NPoco.Column("Total_Cost")]			
		public decimal? TotalCost{get;set;}

		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Foreign_Currency_Total_Cost")]		
		[Unique.Lib.NPoco.Column("Foreign_Currency_Total_Cost")]			
		public decimal? ForeignCurrencyTotalCost{get;set;}

		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Total_Records")]		
		[Unique.Lib.NPoco.Column("Total_Records")]			
		public int? TotalRecords{get;set;}

		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Site")]		
		[Unique.Lib.NPoco.Column("Site")]			
		public string Site{get;set;}

		[Unique.Utilities.DTO.Reflection.ColumnAttribute("BillingAccountGUID")]		
		[Unique.Lib.NPoco.Column("BillingAccountGUID")]			
		public System.Guid? BillingAccountGUID{get;set;}

		[Unique.Utilities.DTO.Reflection.ColumnAttribute("SiteGUID")]		
		[Unique.Lib.NPoco.Column("SiteGUID")]			
		public System.Guid? SiteGUID{get;set;}
		
		public DTOBasic Copy()
		{ 
			return (DTOBasic)this.MemberwiseClone(); 
		}

	}
}
