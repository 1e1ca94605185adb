using System;

using Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;

namespace Unique.DTO.View.PortalConsolidatedCharges
{
	/// <summary>
	/// Row shape of PortalConsolidatedCharges. It is the only view record here that implements
	/// GUIDField, through its GUID property. NPoco maps only the properties marked Column.
	/// </summary>
	[Serializable]
	[TableOrViewAttribute("PortalConsolidatedCharges")]
	[TableName("PortalConsolidatedCharges")]
	[ExplicitColumns]
	public class DTOBasic: IDTOBase, GUIDField
	{
		/// <summary>
		/// GUID is non-nullable, so an unset record reads as Guid.Empty.
		/// </summary>
		[Column("GUID")]
		[ColumnAttribute("GUID")]
		public Guid GUID { get; set; }

		[Column("SubscriberGUID")]
		[ColumnAttribute("SubscriberGUID")]
		public Guid? SubscriberGUID { get; set; }

		[Column("TCOGuid")]
		[ColumnAttribute("TCOGuid")]
		public Guid? TCOGuid { get; set; }

		[Column("Account_Number")]
		[ColumnAttribute("Account_Number")]
		public string AccountNumber { get; set; }

		[Column("Is_Certified")]
		[ColumnAttribute("Is_Certified")]
		public bool? IsCertified { get; set; }

		[Column("BillingAccountGUID")]
		[ColumnAttribute("BillingAccountGUID")]
		public Guid BillingAccountGUID { get; set; }

		/// <summary>
		/// The bill dates and due date are non-nullable DateTime, defaulting to DateTime.MinValue
		/// when unset. The SubscriberGUID and TCOGuid values above may be null.
		/// </summary>
		[Column("Bill_From_Date")]
		[ColumnAttribute("Bill_From_Date")]
		public DateTime BillFromDate { get; set; }

		[Column("Bill_To_Date")]
		[ColumnAttribute("Bill_To_Date")]
		public DateTime BillToDate { get; set; }

		[Column("Due_Date")]
		[ColumnAttribute("Due_Date")]
		public DateTime DueDate { get; set; }

		/// <summary>
		/// All money totals are nullable decimal here, so a null total must be handled before
		/// arithmetic. Adding a null decimal? gives null, not zero.
		/// </summary>
		[Column("Total_Charges")]
		[ColumnAttribute("Total_Charges")]
		public decimal? TotalCharges { get; set; }

		[Column("Statement_Balance")]
		[ColumnAttribute("Statement_Balance")]
		public decimal? StatementBalance { get; set; }

		[Column("Total_Payment")]
		[ColumnAttribute("Total_Payment")]
		public decimal? TotalPayment { get; set; }

		[Column("Previous_Balance")]
		[ColumnAttribute("Previous_Balance")]
		public decimal? PreviousBalance { get; set; }

		[Column("Total_OneTime_Charge")]
		[ColumnAttribute("Total_OneTime_Charge")]
		public decimal? TotalOneTimeCharge { get; set; }

		[Column("Total_Recurring_Charge")]
		[ColumnAttribute("Total_Recurring_Charge")]
		public decimal? TotalRecurringCharge { get; set; }

		[Column("Total_Call_Charge")]
		[ColumnAttribute("Total_Call_Charge")]
		public decimal? TotalCallCharge { get; set; }

		[Column("Total_Adjustment_Charge")]
		[ColumnAttribute("Total_Adjustment_Charge")]
		public decimal? TotalAdjustmentCharge { get; set; }

		/// <summary>
		/// Shallow copy. Every property is a value type or a string, so changing the copy does not
		/// affect the original.
		/// </summary>
		public DTOBasic Copy()
		{
			return (DTOBasic)this.MemberwiseClone();
		}
	}
	
	public class Query : CommonQuery<DTOBasic>
	{
	}
}
