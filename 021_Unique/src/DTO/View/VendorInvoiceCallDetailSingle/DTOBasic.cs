/*
 * Carries one row of the VendorInvoiceCallDetailSingle view. It has the same call, place, account
 * and funding columns as VendorInvoiceCallDetail, but it has no invoice number, invoice date,
 * vendor or customer columns, and it links to a vendor invoice file by GUID instead. It also
 * splits the moment of the call into a separate date and time. Properties are mapped by both the
 * reflection ColumnAttribute and the NPoco Column attribute, and ExplicitColumns restricts mapping
 * to the marked properties. Copy returns a shallow MemberwiseClone, which shares no mutable state
 * because each property is a string or a value type.
 */
using System;

using Unique.CoreBase;

using Unique.Utilities.DTO.Reflection;
using Unique.Lib.NPoco;
using Unique.CoreBase.DTO;

namespace Unique.DTO.View.VendorInvoiceCallDetailSingle
{
	[Serializable()]	
	[TableOrView("VendorInvoiceCallDetailSingle")]
	[TableName("VendorInvoiceCallDetailSingle")]
	[ExplicitColumns]
	public class DTOBasic : IDTOBase, GUIDField
	{
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("GUID")]		
		[Unique.Lib.NPoco.Column("GUID")]			
		public System.Guid GUID{get;set;}

		/// <summary>
		/// VendorInvoiceFileGUID is a non-nullable Guid, so an unset instance holds Guid.Empty
		/// rather than null.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("VendorInvoiceFileGUID")]		
		[Unique.Lib.NPoco.Column("VendorInvoiceFileGUID")]			
		public System.Guid VendorInvoiceFileGUID{get;set;}

		/// <summary>
		/// Unlike in VendorInvoiceCallDetail, CallDate is nullable here, and the time is held in
		/// its own Call_Time column, also DateTime?. A caller combining the two would take the date
		/// of one and the time of day of the other, e.g. CallDate.Value.Date +
		/// CallTime.Value.TimeOfDay, after checking both for null.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Call_Date")]		
		[Unique.Lib.NPoco.Column("Call_Date")]			
		public System.DateTime? CallDate{get;set;}

		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Call_Time")]		
		[Unique.Lib.NPoco.Column("Call_Time")]			
		public System.DateTime? CallTime{get;set;}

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
		/// Cost is non-nullable and defaults to 0, while ForeignCurrency may be null.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Cost")]		
		[Unique.Lib.NPoco.Column("Cost")]			
		public decimal Cost{get;set;}

		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Foreign_Currency")]		
		[Unique.Lib.NPoco.Column("Foreign_Currency")]			
		public decimal? ForeignCurrency{get;set;}

		/// <summary>
		/// Minutes is text, not a number, so compare or total it only after parsing.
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
		
		/// <summary>
		/// The clone can be changed without touching the original, since no property holds a
		/// mutable reference.
		/// </summary>
		public DTOBasic Copy()
		{ 
			return (DTOBasic)this.MemberwiseClone(); 
		}

	}
}
