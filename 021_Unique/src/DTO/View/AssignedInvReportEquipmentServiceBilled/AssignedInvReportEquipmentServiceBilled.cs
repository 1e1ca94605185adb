/*
 * Describes the AssignedInvReportEquipmentServiceBilled database view in three forms. SchemaDef
 * holds the view and column names as constants, SchemaName returns the same names from instance
 * methods with an optional view-name prefix, and DTOBasic carries one row with each property tied
 * to a column by two attributes. Query specializes CommonQuery for DTOBasic and adds nothing of
 * its own. Each column name is written out separately in the constant, the method literal and both
 * attributes, so renaming a column means editing all four together.
 */
using System;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Utilities.DTO.Reflection;

namespace Unique.DTO.View.AssignedInvReportEquipmentServiceBilled
{
	/// <summary>
	/// Constants work where compile-time values are required, such as attribute arguments or switch
	/// labels, which the SchemaName methods cannot supply.
	/// </summary>
	public class SchemaDef
	{
		public const string TableOrViewName="AssignedInvReportEquipmentServiceBilled";
		public const string FdEquipmentServiceAssignedItemGUID="EquipmentServiceAssignedItemGUID";
		/// <summary>
		/// Column names keep their underscores while the DTO properties drop them, so query text
		/// must use these names rather than the property names.
		/// </summary>
		public const string FdAccountNumber="Account_Number";
		public const string FdBillFromDate="Bill_From_Date";
		public const string FdBillToDate="Bill_To_Date";
		public const string FdBilledOneTimeCharge="Billed_One_Time_Charge";
		public const string FdBilledRecurringCharge="Billed_Recurring_Charge";
		public const string FdFiscalYear="Fiscal_Year";
	}

	public class SchemaName
	{
		public string TableOrViewName() {return "AssignedInvReportEquipmentServiceBilled";}
		/// <summary>
		/// With includeTableName true the result is qualified with the view name and a dot, giving
		/// "AssignedInvReportEquipmentServiceBilled.EquipmentServiceAssignedItemGUID". The default
		/// false returns the bare column name, and every method below follows the same pattern.
		/// </summary>
		public string FnEquipmentServiceAssignedItemGUID(bool includeTableName=false) 
			{var fn = "EquipmentServiceAssignedItemGUID";if(includeTableName) fn="AssignedInvReportEquipmentServiceBilled."+fn;return fn;}
		public string FnAccountNumber(bool includeTableName=false) 
			{var fn = "Account_Number";if(includeTableName) fn="AssignedInvReportEquipmentServiceBilled."+fn;return fn;}
		public string FnBillFromDate(bool includeTableName=false) 
			{var fn = "Bill_From_Date";if(includeTableName) fn="AssignedInvReportEquipmentServiceBilled."+fn;return fn;}
		public string FnBillToDate(bool includeTableName=false) 
			{var fn = "Bill_To_Date";if(includeTableName) fn="AssignedInvReportEquipmentServiceBilled."+fn;return fn;}
		public string FnBilledOneTimeCharge(bool includeTableName=false) 
			{var fn = "Billed_One_Time_Charge";if(includeTableName) fn="AssignedInvReportEquipmentServiceBilled."+fn;return fn;}
		public string FnBilledRecurringCharge(bool includeTableName=false) 
			{var fn = "Billed_Recurring_Charge";if(includeTableName) fn="AssignedInvReportEquipmentServiceBilled."+fn;return fn;}
		public string FnFiscalYear(bool includeTableName=false) 
			{var fn = "Fiscal_Year";if(includeTableName) fn="AssignedInvReportEquipmentServiceBilled."+fn;return fn;}
	}
	[System.Serializable]
	[TableOrView("AssignedInvReportEquipmentServiceBilled")]
    [Lib.NPoco.TableName("AssignedInvReportEquipmentServiceBilled")]
    [Lib.NPoco.ExplicitColumns]
	public partial class DTOBasic:IDTOBase
	{
        /// <summary>
        /// ExplicitColumns on the class makes NPoco map only properties that carry its Column
        /// attribute, so a new property without one is ignored by NPoco. The other Column attribute
        /// is a separate mapping and must be kept in step with it.
        /// </summary>
        [Column("EquipmentServiceAssignedItemGUID")]
        [Lib.NPoco.Column("EquipmentServiceAssignedItemGUID")]
		public Guid EquipmentServiceAssignedItemGUID { get; set; }
        [Column("Account_Number")]
        [Lib.NPoco.Column("Account_Number")]
		public string AccountNumber { get; set; }
        [Column("Bill_From_Date")]
        [Lib.NPoco.Column("Bill_From_Date")]
		public DateTime BillFromDate { get; set; }
        [Column("Bill_To_Date")]
        [Lib.NPoco.Column("Bill_To_Date")]
		public DateTime BillToDate { get; set; }
        [Column("Billed_One_Time_Charge")]
        [Lib.NPoco.Column("Billed_One_Time_Charge")]
		public decimal BilledOneTimeCharge { get; set; }
        [Column("Billed_Recurring_Charge")]
        [Lib.NPoco.Column("Billed_Recurring_Charge")]
		public decimal BilledRecurringCharge { get; set; }
        [Column("Fiscal_Year")]
        [Lib.NPoco.Column("Fiscal_Year")]
		public string FiscalYear { get; set; }
		/// <summary>
		/// MemberwiseClone makes a shallow copy. Every property here is a value type or an
		/// immutable string, so the copy shares no mutable state with the original.
		/// </summary>
		public DTOBasic Copy()
		{
			return (DTOBasic) this.MemberwiseClone();
		}
	}

	public class Query:CommonQuery<AssignedInvReportEquipmentServiceBilled.DTOBasic>
	{
	}

}
