/*
 * Carries one row of the VendorInvoiceCallDetail view: the invoice header fields, one call's date,
 * type, numbers, cost, duration and place, and the account, organisation, billing period and
 * funding fields. Each property names its column twice, through the reflection ColumnAttribute and
 * the NPoco Column attribute. ExplicitColumns limits NPoco mapping to the properties marked this
 * way. Copy makes a shallow clone with MemberwiseClone, and as every property is a string or a
 * value type, changing the clone leaves the source unchanged.
 */
using System;

using Unique.CoreBase;

using Unique.Utilities.DTO.Reflection;
using Unique.Lib.NPoco;
using Unique.CoreBase.DTO;

namespace Unique.DTO.View.VendorInvoiceCallDetail
{
	[Serializable()]	
	[TableOrView("VendorInvoiceCallDetail")]
	[TableName("VendorInvoiceCallDetail")]
	[ExplicitColumns]
	public class DTOBasic : IDTOBase, GUIDField
	{
		/// <summary>
		/// Both attributes on each property must give the same column text as the matching
		/// SchemaDef constant. A mismatch is not caught here.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("GUID")]		
		[Unique.Lib.NPoco.Column("GUID")]			
		public System.Guid GUID{get;set;}

		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Invoice_Number")]		
		[Unique.Lib.NPoco.Column("Invoice_Number")]			
		public string InvoiceNumber{get;set;}

		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Invoice_Date")]		
		[Unique.Lib.NPoco.Column("Invoice_Date")]			
		public System.DateTime InvoiceDate{get;set;}

		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Vendor_Name")]		
		[Unique.Lib.NPoco.Column("Vendor_Name")]			
		public string VendorName{get;set;}

		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Customer_Number")]		
		[Unique.Lib.NPoco.Column("Customer_Number")]			
		public string CustomerNumber{get;set;}

		/// <summary>
		/// CallDate is non-nullable, while the billing dates are DateTime?. A new instance
		/// therefore holds DateTime.MinValue in both CallDate and InvoiceDate.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Call_Date")]		
		[Unique.Lib.NPoco.Column("Call_Date")]			
		public System.DateTime CallDate{get;set;}

		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Call_Type")]		
		[Unique.Lib.NPoco.Column("Call_Type")]			
		public string CallType{get;set;}

		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Extension")]		
		[Unique.Lib.NPoco.Column("Extension")]			
		public string Extension{get;set;}

		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Commercial_Number")]		
		[Unique.Lib.NPoco.Column("Commercial_Number")]			
		public string CommercialNumber{get;set;}

		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Called_Number")]		
		[Unique.Lib.NPoco.Column("Called_Number")]			
		public string CalledNumber{get;set;}

		/// <summary>
		/// Cost is a plain decimal that defaults to 0, while ForeignCurrency is nullable, so a
		/// missing foreign amount reads as null rather than 0.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Cost")]		
		[Unique.Lib.NPoco.Column("Cost")]			
		public decimal Cost{get;set;}

		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Foreign_Currency")]		
		[Unique.Lib.NPoco.Column("Foreign_Currency")]			
		public decimal? ForeignCurrency{get;set;}

		/// <summary>
		/// Minutes is held as a string, so sorting or adding durations needs parsing first. For
		/// example, "10" sorts before "9" as text.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Minutes")]		
		[Unique.Lib.NPoco.Column("Minutes")]			
		public string Minutes{get;set;}

		[Unique.Utilities.DTO.Reflection.ColumnAttribute("City")]		
		[Unique.Lib.NPoco.Column("City")]			
		public string City{get;set;}

		[Unique.Utilities.DTO.Reflection.ColumnAttribute("State")]		
		[Unique.Lib.NPoco.Column("State")]			
		public string State{get;set;}

		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Country")]		
		[Unique.Lib.NPoco.Column("Country")]			
		public string Country{get;set;}

		[Unique.Utilities.DTO.Reflection.ColumnAttribute("File_Name")]		
		[Unique.Lib.NPoco.Column("File_Name")]			
		public string FileName{get;set;}

		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Account_Number")]		
		[Unique.Lib.NPoco.Column("Account_Number")]			
		public string AccountNumber{get;set;}

		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Organization_Name")]		
		[Unique.Lib.NPoco.Column("Organization_Name")]			
		public string OrganizationName{get;set;}

		/// <summary>
		/// Both ends of the billing period are nullable, so either one can be missing on its own.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Bill_From_Date")]		
		[Unique.Lib.NPoco.Column("Bill_From_Date")]			
		public System.DateTime? BillFromDate{get;set;}

		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Bill_To_Date")]		
		[Unique.Lib.NPoco.Column("Bill_To_Date")]			
		public System.DateTime? BillToDate{get;set;}

		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Funded_Program")]		
		[Unique.Lib.NPoco.Column("Funded_Program")]			
		public string FundedProgram{get;set;}

		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Funds_Center")]		
		[Unique.Lib.NPoco.Column("Funds_Center")]			
		public string FundsCenter{get;set;}

		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Fund")]		
		[Unique.Lib.NPoco.Column("Fund")]			
		public string Fund{get;set;}

		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Functional_Area")]		
		[Unique.Lib.NPoco.Column("Functional_Area")]			
		public string FunctionalArea{get;set;}

		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Additional_Fund_Information")]		
		[Unique.Lib.NPoco.Column("Additional_Fund_Information")]			
		public string AdditionalFundInformation{get;set;}
		
		public DTOBasic Copy()
		{ 
			return (DTOBasic)this.MemberwiseClone(); 
		}

	}
}
