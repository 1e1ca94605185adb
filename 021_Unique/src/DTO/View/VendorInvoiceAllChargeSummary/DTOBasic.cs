using System;
using System.Data.Common;
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using NPoco = Unique.Lib.NPoco;

namespace Unique.DTO.View.VendorInvoiceAllChargeSummary   
{
	/// <summary>
	/// Schema defination<br></br>
	/// View columns: <br></br>
	/// <B>Vendor_Name</B>nvarchar(255)<br></br>
	/// <B>Account_Number</B>nvarchar(255)<br></br>
	/// <B>VendorInvoiceGUID</B>uniqueidentifier Null<br></br>
	/// <B>Invoice_Number</B>nvarchar(255)<br></br>
	/// <B>Invoice_Date</B>datetime Null<br></br>
	/// <B>Bill_From_Date</B>datetime<br></br>
	/// <B>Bill_To_Date</B>datetime<br></br>
	/// <B>Fiscal_Year</B>nvarchar(4) Null<br></br>
	/// <B>Billing_Month</B>int Null<br></br>
	/// <B>US_Call_Record_Cost</B>decimal(38,6) Null<br></br>
	/// <B>Foreign_Call_Record_Cost</B>decimal(38,6) Null<br></br>
	/// <B>US_Recurring_Cost</B>decimal(38,2) Null<br></br>
	/// <B>Foreign_Recurring_Cost</B>decimal(38,2) Null<br></br>
	/// <B>US_One_Time_Cost</B>decimal(38,2) Null<br></br>
	/// <B>Foreign_One_Time_Cost</B>decimal(38,2) Null<br></br>
	/// <B>US_Total_Cost</B>decimal(38,6) Null<br></br>
	/// <B>Foreign_Total_Cost</B>decimal(38,6) Null<br></br>
	/// </summary>
	[Serializable]
	[TableOrView("VendorInvoiceAllChargeSummary")]
	[NPoco.TableName("VendorInvoiceAllChargeSummary")]
	[NPoco.ExplicitColumns]	
	public class DTOBasic: IDTOBase
	{		
		#region Properties
		/// <summary>
		/// Property mapping for Parent.Client
		/// Schema type: nvarchar(255)   Allow Null: No
		/// Description:
		/// </summary>
		[Column("Vendor_Name")]
		[NPoco.Column("Vendor_Name")]
		public string VendorName {get; set;}
			
		/// <summary>
		/// Property mapping for Parent.Client
		/// Schema type: nvarchar(255)   Allow Null: No
		/// Description:
		/// </summary>
		[Column("Account_Number")]
		[NPoco.Column("Account_Number")]
		public string AccountNumber {get; set;}
			
		/// <summary>
		/// Property mapping for Parent.VendorInvoice
		/// Schema type: uniqueidentifier   Allow Null: Yes
		/// Description:
		/// </summary>
		[Column("VendorInvoiceGUID")]
		[NPoco.Column("VendorInvoiceGUID")]
		public Guid? VendorInvoiceGUID {get; set;}
			
		/// <summary>
		/// Property mapping for Parent.VendorInvoice
		/// Schema type: nvarchar(255)   Allow Null: No
		/// Description:
		/// </summary>
		[Column("Invoice_Number")]
		[NPoco.Column("Invoice_Number")]
		public string InvoiceNumber {get; set;}
			
		/// <summary>
		/// Property mapping for Parent.VendorInvoice
		/// Schema type: datetime   Allow Null: Yes
		/// Description:
		/// </summary>
		[Column("Invoice_Date")]
		[NPoco.Column("Invoice_Date")]
		public DateTime? InvoiceDate {get; set;}
			
		/// <summary>
		/// Property mapping for Parent.VendorInvoice
		/// Schema type: datetime   Allow Null: No
		/// Description:
		/// </summary>
		[Column("Bill_From_Date")]
		[NPoco.Column("Bill_From_Date")]
		public DateTime BillFromDate {get; set;}
			
		/// <summary>
		/// Property mapping for Parent.VendorInvoice
		/// Schema type: datetime   Allow Null: No
		/// Description:
		/// </summary>
		[Column("Bill_To_Date")]
		[NPoco.Column("Bill_To_Date")]
		public DateTime BillToDate {get; set;}
			
		/// <summary>
		/// Property mapping for Parent.VendorInvoice
		/// Schema type: nvarchar(4)   Allow Null: Yes
		/// Description:
		/// </summary>
		[Column("Fiscal_Year")]
		[NPoco.Column("Fiscal_Year")]
		public string FiscalYear {get; set;}
			
		/// <summary>
		/// Property mapping for Parent.VendorInvoice
		/// Schema type: int   Allow Null: Yes
		/// Description:
		/// </summary>
		[Column("Billing_Month")]
		[NPoco.Column("Billing_Month")]
		public int? BillingMonth {get; set;}
			
		/// <summary>
		/// Property mapping for Parent.VendorChargeSummary
		/// Schema type: decimal(38,6)   Allow Null: Yes
		/// Description:
		/// </summary>
		[Column("US_Call_Record_Cost")]
		[NPoco.Column("US_Call_Record_Cost")]
		public decimal? USCallRecordCost {get; set;}
			
		/// <summary>
		/// Property mapping for Parent.VendorChargeSummary
		/// Schema type: decimal(38,6)   Allow Null: Yes
		/// Description:
		/// </summary>
		[Column("Foreign_Call_Record_Cost")]
		[NPoco.Column("Foreign_Call_Record_Cost")]
		public decimal? ForeignCallRecordCost {get; set;}
			
		/// <summary>
		/// Property mapping for Parent.VendorChargeSummary
		/// Schema type: decimal(38,2)   Allow Null: Yes
		/// Description:
		/// </summary>
		[Column("US_Recurring_Cost")]
		[NPoco.Column("US_Recurring_Cost")]
		public decimal? USRecurringCost {get; set;}
			
		/// <summary>
		/// Property mapping for Parent.VendorChargeSummary
		/// Schema type: decimal(38,2)   Allow Null: Yes
		/// Description:
		/// </summary>
		[Column("Foreign_Recurring_Cost")]
		[NPoco.Column("Foreign_Recurring_Cost")]
		public decimal? ForeignRecurringCost {get; set;}
			
		/// <summary>
		/// Property mapping for Parent.VendorChargeSummary
		/// Schema type: decimal(38,2)   Allow Null: Yes
		/// Description:
		/// </summary>
		[Column("US_One_Time_Cost")]
		[NPoco.Column("US_One_Time_Cost")]
		public decimal? USOneTimeCost {get; set;}
			
		/// <summary>
		/// Property mapping for Parent.VendorChargeSummary
		/// Schema type: decimal(38,2)   Allow Null: Yes
		/// Description:
		/// </summary>
		[Column("Foreign_One_Time_Cost")]
		[NPoco.Column("Foreign_One_Time_Cost")]
		public decimal? ForeignOneTimeCost {get; set;}
			
		/// <summary>
		/// Property mapping for Parent.VendorChargeSummary
		/// Schema type: decimal(38,6)   Allow Null: Yes
		/// Description:
		/// </summary>
		[Column("US_Total_Cost")]
		[NPoco.Column("US_Total_Cost")]
		public decimal? USTotalCost {get; set;}
			
		/// <summary>
		/// Property mapping for Parent.VendorChargeSummary
		/// Schema type: decimal(38,6)   Allow Null: Yes
		/// Description:
		/// </summary>
		[Column("Foreign_Total_Cost")]
		[NPoco.Column("Foreign_Total_Cost")]
		public decimal? ForeignTotalCost {get; set;}
					
		#endregion

		#region Utility functions

		/// <summary>
		/// Shallow copy via MemberwiseClone. Every property here is a string, which is immutable,
		/// or a nullable value type, so the copy and the original share no state that either can
		/// change. Setting a property on one never shows in the other. A mutable reference-type
		/// property added later would be shared by both copies.
		/// </summary>
		public DTOBasic Copy()
		{
			// The cast cannot fail because MemberwiseClone keeps the runtime type. On a derived
			// instance this returns that derived type, typed as DTOBasic.
			return (DTOBasic)this.MemberwiseClone();
		}

		#endregion
	}

	#region Query

	/// <summary>
	/// Binds the shared query base to this view's DTO. NPoco.ExplicitColumns maps only properties
	/// that carry NPoco.Column, so a property added without that attribute is never read from the
	/// view. The two Column attributes on each property name the same view column and must be
	/// renamed together. Bill_From_Date and Bill_To_Date are not null in the view and map to plain
	/// DateTime. Nullable columns must keep nullable property types so they can hold a database
	/// null.
	/// </summary>
	public class Query : CommonQuery<DTOBasic>
	{
	}

	#endregion
}
