/*
 * Describes the PortalBalanceCombined view to the rest of the program. SchemaName hands out the
 * view's name and each column name as plain strings, either bare or prefixed with the view name.
 * DTOBasic holds one row; each property carries an NPoco Column attribute and a DTOColumn
 * attribute naming the same column. Because ExplicitColumns is set, only those attributed
 * properties are mapped. Query adds nothing to CommonQuery<DTOBasic>. The column strings are
 * repeated in SchemaName and in both attribute sets, so renaming a column means editing every copy
 * in step.
 */
using System;
using Unique.Lib.NPoco;
using TableOrView = Unique.Utilities.DTO.Reflection.TableOrViewAttribute;
using DTOColumn = Unique.Utilities.DTO.Reflection.ColumnAttribute;
using Unique.CoreBase.Root.DAOCore;
using Unique.CoreBase.DTO;
using System.Data.SqlTypes;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;

namespace Unique.DTO.View.PortalBalanceCombined
{
#region Schema related code

#region class SchemaName

/// <summary>
/// Has no fields or constructor logic, so each instance returns the same strings, and every call
/// builds its result from literals with no shared state. The 26 Fn methods follow the 26 DTOBasic
/// properties one to one and in the same order.
/// </summary>
public class SchemaName
{
    /// <summary>
    /// This literal also appears in the TableOrView and TableName attributes on DTOBasic; all three
    /// must match for names built here to refer to the view that DTOBasic maps.
    /// </summary>
    public string TableOrViewName()
    {
        return "PortalBalanceCombined";
    }

    /// <summary>
    /// Worked example: FnGUID() returns "GUID", and FnGUID(true) returns
    /// "PortalBalanceCombined.GUID". The qualified form helps where another source in the same
    /// query also has a GUID column.
    /// </summary>
    public string FnGUID(bool includeTableName = false)
    {
        string fn = "GUID";
        // Only the bare name is ever prefixed. The result is joined with a single dot and is never
        // bracketed or quoted, so it stays valid only while column names contain just letters,
        // digits and underscores, as every name here does.
        return includeTableName ? "PortalBalanceCombined." + fn : fn;
    }
    public string FnBillingAccountGUID(bool includeTableName = false)
    {
        string fn = "BillingAccountGUID";
        return includeTableName ? "PortalBalanceCombined." + fn : fn;
    }
    public string FnBillFromDate(bool includeTableName = false)
    {
        string fn = "Bill_From_Date";
        return includeTableName ? "PortalBalanceCombined." + fn : fn;
    }
    public string FnBillToDate(bool includeTableName = false)
    {
        string fn = "Bill_To_Date";
        return includeTableName ? "PortalBalanceCombined." + fn : fn;
    }
    public string FnPayment(bool includeTableName = false)
    {
        string fn = "Payment";
        return includeTableName ? "PortalBalanceCombined." + fn : fn;
    }
    /// <summary>
    /// The method suffix drops the underscores, but the returned string keeps them:
    /// FnNonMissionFundedOneTimeCharge(true) gives
    /// "PortalBalanceCombined.Non_Mission_Funded_OneTime_Charge". Callers must use the returned
    /// string and not the method name to build SQL.
    /// </summary>
    public string FnNonMissionFundedOneTimeCharge(bool includeTableName = false)
    {
        string fn = "Non_Mission_Funded_OneTime_Charge";
        return includeTableName ? "PortalBalanceCombined." + fn : fn;
    }
    public string FnNonMissionFundedRecurringCharge(bool includeTableName = false)
    {
        string fn = "Non_Mission_Funded_Recurring_Charge";
        return includeTableName ? "PortalBalanceCombined." + fn : fn;
    }
    public string FnNonMissionFundedCallCharge(bool includeTableName = false)
    {
        string fn = "Non_Mission_Funded_Call_Charge";
        return includeTableName ? "PortalBalanceCombined." + fn : fn;
    }
    public string FnAdjustmentCharge(bool includeTableName = false)
    {
        string fn = "Adjustment_Charge";
        return includeTableName ? "PortalBalanceCombined." + fn : fn;
    }
    public string FnBilledDate(bool includeTableName = false)
    {
        string fn = "Billed_Date";
        return includeTableName ? "PortalBalanceCombined." + fn : fn;
    }
    public string FnFiscalYear(bool includeTableName = false)
    {
        string fn = "Fiscal_Year";
        return includeTableName ? "PortalBalanceCombined." + fn : fn;
    }
    public string FnCompletionTime(bool includeTableName = false)
    {
        string fn = "Completion_Time";
        return includeTableName ? "PortalBalanceCombined." + fn : fn;
    }
    public string FnDueDate(bool includeTableName = false)
    {
        string fn = "Due_Date";
        return includeTableName ? "PortalBalanceCombined." + fn : fn;
    }
    public string FnDateMailed(bool includeTableName = false)
    {
        string fn = "Date_Mailed";
        return includeTableName ? "PortalBalanceCombined." + fn : fn;
    }
    public string FnDateEMailed(bool includeTableName = false)
    {
        // The string is returned exactly as written, including the capital M in "EMailed", with no
        // change of case.
        string fn = "Date_EMailed";
        return includeTableName ? "PortalBalanceCombined." + fn : fn;
    }
    public string FnDateCopied(bool includeTableName = false)
    {
        string fn = "Date_Copied";
        return includeTableName ? "PortalBalanceCombined." + fn : fn;
    }
    public string FnLastDeliveryAttemptDate(bool includeTableName = false)
    {
        string fn = "Last_Delivery_Attempt_Date";
        return includeTableName ? "PortalBalanceCombined." + fn : fn;
    }
    /// <summary>
    /// Like GUID and BillingAccountGUID, this column name has no underscores, so the method suffix
    /// and the returned string are identical here. For the underscored columns they differ.
    /// </summary>
    public string FnBillingCyclePlanGUID(bool includeTableName = false)
    {
        string fn = "BillingCyclePlanGUID";
        return includeTableName ? "PortalBalanceCombined." + fn : fn;
    }
    public string FnPreviousBalance(bool includeTableName = false)
    {
        string fn = "Previous_Balance";
        return includeTableName ? "PortalBalanceCombined." + fn : fn;
    }
    public string FnMissionFundedOneTimeCharge(bool includeTableName = false)
    {
        string fn = "Mission_Funded_OneTime_Charge";
        return includeTableName ? "PortalBalanceCombined." + fn : fn;
    }
    public string FnMissionFundedRecurringCharge(bool includeTableName = false)
    {
        string fn = "Mission_Funded_Recurring_Charge";
        return includeTableName ? "PortalBalanceCombined." + fn : fn;
    }
    public string FnMissionFundedCallCharge(bool includeTableName = false)
    {
        string fn = "Mission_Funded_Call_Charge";
        return includeTableName ? "PortalBalanceCombined." + fn : fn;
    }
    public string FnTotalOneTimeCharge(bool includeTableName = false)
    {
        string fn = "Total_OneTime_Charge";
        return includeTableName ? "PortalBalanceCombined." + fn : fn;
    }
    public string FnTotalRecurringCharge(bool includeTableName = false)
    {
        string fn = "Total_Recurring_Charge";
        return includeTableName ? "PortalBalanceCombined." + fn : fn;
    }
    public string FnTotalCallCharge(bool includeTableName = false)
    {
        string fn = "Total_Call_Charge";
        return includeTableName ? "PortalBalanceCombined." + fn : fn;
    }
    /// <summary>
    /// The last of the 26 name methods. Adding a column to DTOBasic without a matching method here
    /// leaves that column reachable only through the attribute strings.
    /// </summary>
    public string FnStatementBalance(bool includeTableName = false)
    {
        string fn = "Statement_Balance";
        return includeTableName ? "PortalBalanceCombined." + fn : fn;
    }
}
#endregion
#pragma warning restore 1591

	#region class DTOBasic

	/// <summary>
	/// DTO for PortalBalanceCombined
	/// </summary>
	[Serializable]
	[TableOrView("PortalBalanceCombined")]
	[TableName("PortalBalanceCombined")]
	[ExplicitColumns]
	public class DTOBasic : IDTOBase, GUIDField
	{	
		/// <summary>
		/// Attribute for column 'GUID'
		/// </summary>
		[Column("GUID")]
		[DTOColumn("GUID")]
		public Guid GUID { get; set; }
		
		/// <summary>
		/// Attribute for column 'BillingAccountGUID'
		/// </summary>
		[Column("BillingAccountGUID")]
		[DTOColumn("BillingAccountGUID")]
		public Guid BillingAccountGUID { get; set; }
		
		/// <summary>
		/// Attribute for column 'Bill_From_Date'
		/// </summary>
		[Column("Bill_From_Date")]
		[DTOColumn("Bill_From_Date")]
		public DateTime BillFromDate { get; set; }
		
		/// <summary>
		/// Attribute for column 'Bill_To_Date'
		/// </summary>
		[Column("Bill_To_Date")]
		[DTOColumn("Bill_To_Date")]
		public DateTime BillToDate { get; set; }
		
		/// <summary>
		/// Attribute for column 'Payment'
		/// </summary>
		[Column("Payment")]
		[DTOColumn("Payment")]
		public Decimal? Payment { get; set; }
		
		/// <summary>
		/// Attribute for column 'Non_Mission_Funded_OneTime_Charge'
		/// </summary>
		[Column("Non_Mission_Funded_OneTime_Charge")]
		[DTOColumn("Non_Mission_Funded_OneTime_Charge")]
		public Decimal? NonMissionFundedOneTimeCharge { get; set; }
		
		/// <summary>
		/// Attribute for column 'Non_Mission_Funded_Recurring_Charge'
		/// </summary>
		[Column("Non_Mission_Funded_Recurring_Charge")]
		[DTOColumn("Non_Mission_Funded_Recurring_Charge")]
		public Decimal? NonMissionFundedRecurringCharge { get; set; }
		
		/// <summary>
		/// Attribute for column 'Non_Mission_Funded_Call_Charge'
		/// </summary>
		[Column("Non_Mission_Funded_Call_Charge")]
		[DTOColumn("Non_Mission_Funded_Call_Charge")]
		public Decimal? NonMissionFundedCallCharge { get; set; }
		
		/// <summary>
		/// Attribute for column 'Adjustment_Charge'
		/// </summary>
		[Column("Adjustment_Charge")]
		[DTOColumn("Adjustment_Charge")]
		public Decimal? AdjustmentCharge { get; set; }
		
		/// <summary>
		/// Attribute for column 'Billed_Date'
		/// </summary>
		[Column("Billed_Date")]
		[DTOColumn("Billed_Date")]
		public DateTime BilledDate { get; set; }
		
		/// <summary>
		/// Attribute for column 'Fiscal_Year'
		/// </summary>
		[Column("Fiscal_Year")]
		[DTOColumn("Fiscal_Year")]
		public String FiscalYear { get; set; }
		
		/// <summary>
		/// Attribute for column 'Completion_Time'
		/// </summary>
		[Column("Completion_Time")]
		[DTOColumn("Completion_Time")]
		public DateTime? CompletionTime { get; set; }
		
		/// <summary>
		/// Attribute for column 'Due_Date'
		/// </summary>
		[Column("Due_Date")]
		[DTOColumn("Due_Date")]
		public DateTime DueDate { get; set; }
		
		/// <summary>
		/// Attribute for column 'Date_Mailed'
		/// </summary>
		[Column("Date_Mailed")]
		[DTOColumn("Date_Mailed")]
		public DateTime? DateMailed { get; set; }
		
		/// <summary>
		/// Attribute for column 'Date_EMailed'
		/// </summary>
		[Column("Date_EMailed")]
		[DTOColumn("Date_EMailed")]
		public DateTime? DateEMailed { get; set; }
		
		/// <summary>
		/// Attribute for column 'Date_Copied'
		/// </summary>
		[Column("Date_Copied")]
		[DTOColumn("Date_Copied")]
		public DateTime? DateCopied { get; set; }
		
		/// <summary>
		/// Attribute for column 'Last_Delivery_Attempt_Date'
		/// </summary>
		[Column("Last_Delivery_Attempt_Date")]
		[DTOColumn("Last_Delivery_Attempt_Date")]
		public DateTime? LastDeliveryAttemptDate { get; set; }
		
		/// <summary>
		/// Attribute for column 'BillingCyclePlanGUID'
		/// </summary>
		[Column("BillingCyclePlanGUID")]
		[DTOColumn("BillingCyclePlanGUID")]
		public Guid? BillingCyclePlanGUID { get; set; }
		
		/// <summary>
		/// Attribute for column 'Previous_Balance'
		/// </summary>
		[Column("Previous_Balance")]
		[DTOColumn("Previous_Balance")]
		public Decimal? PreviousBalance { get; set; }
		
		/// <summary>
		/// Attribute for column 'Mission_Funded_OneTime_Charge'
		/// </summary>
		[Column("Mission_Funded_OneTime_Charge")]
		[DTOColumn("Mission_Funded_OneTime_Charge")]
		public Decimal? MissionFundedOneTimeCharge { get; set; }
		
		/// <summary>
		/// Attribute for column 'Mission_Funded_Recurring_Charge'
		/// </summary>
		[Column("Mission_Funded_Recurring_Charge")]
		[DTOColumn("Mission_Funded_Recurring_Charge")]
		public Decimal? MissionFundedRecurringCharge { get; set; }
		
		/// <summary>
		/// Attribute for column 'Mission_Funded_Call_Charge'
		/// </summary>
		[Column("Mission_Funded_Call_Charge")]
		[DTOColumn("Mission_Funded_Call_Charge")]
		public Decimal? MissionFundedCallCharge { get; set; }
		
		/// <summary>
		/// Attribute for column 'Total_OneTime_Charge'
		/// </summary>
		[Column("Total_OneTime_Charge")]
		[DTOColumn("Total_OneTime_Charge")]
		public Decimal? TotalOneTimeCharge { get; set; }
		
		/// <summary>
		/// Attribute for column 'Total_Recurring_Charge'
		/// </summary>
		[Column("Total_Recurring_Charge")]
		[DTOColumn("Total_Recurring_Charge")]
		public Decimal? TotalRecurringCharge { get; set; }
		
		/// <summary>
		/// Attribute for column 'Total_Call_Charge'
		/// </summary>
		[Column("Total_Call_Charge")]
		[DTOColumn("Total_Call_Charge")]
		public Decimal? TotalCallCharge { get; set; }
		
		/// <summary>
		/// Attribute for column 'Statement_Balance'
		/// </summary>
		[Column("Statement_Balance")]
		[DTOColumn("Statement_Balance")]
		public Decimal? StatementBalance { get; set; }

		/// <summary>
		/// Returns a shallow copy. Every property is a Guid, DateTime, Decimal, one of their
		/// nullable forms, or an immutable String, so the copy shares no mutable state. Setting a
		/// property on the copy never changes the original.
		/// </summary>
		public DTOBasic Copy()
		{
			// MemberwiseClone keeps the runtime type, so the cast succeeds for DTOBasic and for
			// any subclass. A subclass that adds reference-type fields would share those with its
			// copy.
			return (DTOBasic)MemberwiseClone();
		}
	}
	#endregion

	#region class Query

	/// <summary>
	/// Declares no members of its own. It only fixes the generic argument so that whatever
	/// CommonQuery provides works on DTOBasic rows of this view.
	/// </summary>
	public class Query : CommonQuery<DTOBasic>
	{
	}
	#endregion

#pragma warning restore 1591
#endregion
}
