/*
 * Maps rows of the PortalConsolidatedCharges view onto DTOBasic, one property per column. Each
 * property has NPoco and reflection Column attributes naming the same column that SchemaDef in
 * this namespace lists as a constant. Among the view DTOs here, only this one also implements
 * GUIDField and has a GUID column. Query is an empty CommonQuery subclass typed to this DTO, and
 * Copy gives a field-by-field clone.
 */
using System;

using Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;

namespace Unique.DTO.View.PortalConsolidatedCharges
{
	[Serializable]
	[TableOrViewAttribute("PortalConsolidatedCharges")]
	[TableName("PortalConsolidatedCharges")]
	[ExplicitColumns]
	public class DTOBasic: IDTOBase, GUIDField
	{
		/// <summary>
		/// GUID is non-nullable, while SubscriberGUID and TCOGuid below are nullable, so of the
		/// identifiers only GUID and BillingAccountGUID always hold a value.
		/// </summary>
		[Unique.Lib.NPoco.Column("GUID")]
		[Unique.Utilities.DTO.Reflection.Column("GUID")]
		public Guid GUID { get; set; }

		[Unique.Lib.NPoco.Column("SubscriberGUID")]
		[Unique.Utilities.DTO.Reflection.Column("SubscriberGUID")]
		public Guid? SubscriberGUID { get; set; }

		[Unique.Lib.NPoco.Column("TCOGuid")]
		[Unique.Utilities.DTO.Reflection.Column("TCOGuid")]
		public Guid? TCOGuid { get; set; }

		[Unique.Lib.NPoco.Column("Account_Number")]
		[Unique.Utilities.DTO.Reflection.Column("Account_Number")]
		public string AccountNumber { get; set; }

		/// <summary>
		/// This is a nullable bool, so a NULL in Is_Certified stays distinct from false.
		/// </summary>
		[Unique.Lib.NPoco.Column("Is_Certified")]
		[Unique.Utilities.DTO.Reflection.Column("Is_Certified")]
		public bool? IsCertified { get; set; }

		[Unique.Lib.NPoco.Column("BillingAccountGUID")]
		[Unique.Utilities.DTO.Reflection.Column("BillingAccountGUID")]
		public Guid BillingAccountGUID { get; set; }

		[Unique.Lib.NPoco.Column("Bill_From_Date")]
		[Unique.Utilities.DTO.Reflection.Column("Bill_From_Date")]
		public DateTime BillFromDate { get; set; }

		[Unique.Lib.NPoco.Column("Bill_To_Date")]
		[Unique.Utilities.DTO.Reflection.Column("Bill_To_Date")]
		public DateTime BillToDate { get; set; }

		/// <summary>
		/// Due_Date is non-nullable like the two bill dates, so it cannot carry a database NULL.
		/// </summary>
		[Unique.Lib.NPoco.Column("Due_Date")]
		[Unique.Utilities.DTO.Reflection.Column("Due_Date")]
		public DateTime DueDate { get; set; }

		/// <summary>
		/// All the money columns are nullable decimals, and a lifted sum with any null operand
		/// yields null. Code adding them must therefore handle null explicitly rather than treat it
		/// as zero.
		/// </summary>
		[Unique.Lib.NPoco.Column("Total_Charges")]
		[Unique.Utilities.DTO.Reflection.Column("Total_Charges")]
		public decimal? TotalCharges { get; set; }

		[Unique.Lib.NPoco.Column("Statement_Balance")]
		[Unique.Utilities.DTO.Reflection.Column("Statement_Balance")]
		public decimal? StatementBalance { get; set; }

		[Unique.Lib.NPoco.Column("Total_Payment")]
		[Unique.Utilities.DTO.Reflection.Column("Total_Payment")]
		public decimal? TotalPayment { get; set; }

		[Unique.Lib.NPoco.Column("Previous_Balance")]
		[Unique.Utilities.DTO.Reflection.Column("Previous_Balance")]
		public decimal? PreviousBalance { get; set; }

		[Unique.Lib.NPoco.Column("Total_OneTime_Charge")]
		[Unique.Utilities.DTO.Reflection.Column("Total_OneTime_Charge")]
		public decimal? TotalOneTimeCharge { get; set; }

		[Unique.Lib.NPoco.Column("Total_Recurring_Charge")]
		[Unique.Utilities.DTO.Reflection.Column("Total_Recurring_Charge")]
		public decimal? TotalRecurringCharge { get; set; }

		[Unique.Lib.NPoco.Column("Total_Call_Charge")]
		[Unique.Utilities.DTO.Reflection.Column("Total_Call_Charge")]
		public decimal? TotalCallCharge { get; set; }

		[Unique.Lib.NPoco.Column("Total_Adjustment_Charge")]
		[Unique.Utilities.DTO.Reflection.Column("Total_Adjustment_Charge")]
		public decimal? TotalAdjustmentCharge { get; set; }

		public DTOBasic Copy()
		{
			// Shallow copy; no property holds a mutable reference, so the clone shares no state
			// with the original.
			return (DTOBasic)this.MemberwiseClone();
		}
	}
	
	public class Query : CommonQuery<DTOBasic>
	{
	}
}
