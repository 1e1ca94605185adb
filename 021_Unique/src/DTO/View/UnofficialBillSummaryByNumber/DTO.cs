/*
 * Maps the UnofficialBillSummaryByNumber view for data access. SchemaDef publishes the view and
 * column names as constants, SchemaName returns them from methods that can prefix the view name,
 * and DTOBasic holds one row, mapped by NPoco Column attributes plus the project's own reflection
 * attributes. DTOBasic also implements GUIDField and declares GUID as a non-nullable Guid, so
 * every instance has an identifier value. Query inherits from CommonQuery with DTOBasic as the row
 * type and adds no code. The column strings are repeated in each type and attribute, so any change
 * to the view needs all copies updated.
 */
using System;
using Unique.Lib.NPoco;
using Unique.CoreBase;
namespace  Unique.DTO.View.UnofficialBillSummaryByNumber
{
    /// <summary>
    /// SchemaDef members are const, so their values are compiled into calling assemblies; changing
    /// a name here takes effect there only after those callers are rebuilt.
    /// </summary>
    public class SchemaDef
    {
        public const string TableOrViewName = "UnofficialBillSummaryByNumber";
        /// <summary>
        /// Each Fd constant is the raw column name; Item_Number_or_Name and Total_OneTime_Charge
        /// keep mixed casing that callers must reproduce exactly.
        /// </summary>
        public const string FdGUID = "GUID";
        public const string FdBilledHistoryGUID = "BilledHistoryGUID";
        public const string FdAccountNumber = "Account_Number";
        public const string FdCategory = "Category";
        public const string FdFirstName = "First_Name";
        public const string FdLastName = "Last_Name";
        public const string FdItemNumberorName = "Item_Number_or_Name";
        public const string FdItemType = "Item_Type";
        public const string FdFiscalYear = "Fiscal_Year";
        public const string FdBillSequence = "Bill_Sequence";
        public const string FdCycleStartMonth = "Cycle_Start_Month";
        public const string FdCycleStartDay = "Cycle_Start_Day";
        public const string FdCycleEndMonth = "Cycle_End_Month";
        public const string FdCycleEndDay = "Cycle_End_Day";
        public const string FdTotalOneTimeCharge = "Total_OneTime_Charge";
        public const string FdTotalRecurringCharge = "Total_Recurring_Charge";
        public const string FdTotalCallCharge = "Total_Call_Charge";
        public const string FdTotalPayment = "Total_Payment";
        public const string FdTotalAdjustmentCharge = "Total_Adjustment_Charge";
        public const string FdPreviousBalance = "Previous_Balance";
        public const string FdStatementBalance = "Statement_Balance";
        public const string FdBalanceForward = "Balance_Forward";
        public const string FdCallCount = "Call_Count";
        public const string FdTotalMinutes = "Total_Minutes";
    
    }
    public class SchemaName
    {
        /// <summary>
        /// Returns the bare view name; unlike the Fn methods it takes no prefix option.
        /// </summary>
        public string TableOrViewName(){return "UnofficialBillSummaryByNumber";}
        /// <summary>
        /// Each Fn method follows one pattern: FnCallCount() returns "Call_Count", while
        /// FnCallCount(true) returns "UnofficialBillSummaryByNumber.Call_Count" for use where
        /// column names from several sources could clash.
        /// </summary>
        public string FnGUID(bool includeTableName = false){string name = "GUID"; if (includeTableName) { name = "UnofficialBillSummaryByNumber."+name;}  return name; }
        public string FnBilledHistoryGUID(bool includeTableName = false){string name = "BilledHistoryGUID"; if (includeTableName) { name = "UnofficialBillSummaryByNumber."+name;}  return name; }
        public string FnAccountNumber(bool includeTableName = false){string name = "Account_Number"; if (includeTableName) { name = "UnofficialBillSummaryByNumber."+name;}  return name; }
        public string FnCategory(bool includeTableName = false){string name = "Category"; if (includeTableName) { name = "UnofficialBillSummaryByNumber."+name;}  return name; }
        public string FnFirstName(bool includeTableName = false){string name = "First_Name"; if (includeTableName) { name = "UnofficialBillSummaryByNumber."+name;}  return name; }
        public string FnLastName(bool includeTableName = false){string name = "Last_Name"; if (includeTableName) { name = "UnofficialBillSummaryByNumber."+name;}  return name; }
        public string FnItemNumberorName(bool includeTableName = false){string name = "Item_Number_or_Name"; if (includeTableName) { name = "UnofficialBillSummaryByNumber."+name;}  return name; }
        public string FnItemType(bool includeTableName = false){string name = "Item_Type"; if (includeTableName) { name = "UnofficialBillSummaryByNumber."+name;}  return name; }
        public string FnFiscalYear(bool includeTableName = false){string name = "Fiscal_Year"; if (includeTableName) { name = "UnofficialBillSummaryByNumber."+name;}  return name; }
        public string FnBillSequence(bool includeTableName = false){string name = "Bill_Sequence"; if (includeTableName) { name = "UnofficialBillSummaryByNumber."+name;}  return name; }
        public string FnCycleStartMonth(bool includeTableName = false){string name = "Cycle_Start_Month"; if (includeTableName) { name = "UnofficialBillSummaryByNumber."+name;}  return name; }
        public string FnCycleStartDay(bool includeTableName = false){string name = "Cycle_Start_Day"; if (includeTableName) { name = "UnofficialBillSummaryByNumber."+name;}  return name; }
        public string FnCycleEndMonth(bool includeTableName = false){string name = "Cycle_End_Month"; if (includeTableName) { name = "UnofficialBillSummaryByNumber."+name;}  return name; }
        public string FnCycleEndDay(bool includeTableName = false){string name = "Cycle_End_Day"; if (includeTableName) { name = "UnofficialBillSummaryByNumber."+name;}  return name; }
        public string FnTotalOneTimeCharge(bool includeTableName = false){string name = "Total_OneTime_Charge"; if (includeTableName) { name = "UnofficialBillSummaryByNumber."+name;}  return name; }
        public string FnTotalRecurringCharge(bool includeTableName = false){string name = "Total_Recurring_Charge"; if (includeTableName) { name = "UnofficialBillSummaryByNumber."+name;}  return name; }
        public string FnTotalCallCharge(bool includeTableName = false){string name = "Total_Call_Charge"; if (includeTableName) { name = "UnofficialBillSummaryByNumber."+name;}  return name; }
        public string FnTotalPayment(bool includeTableName = false){string name = "Total_Payment"; if (includeTableName) { name = "UnofficialBillSummaryByNumber."+name;}  return name; }
        public string FnTotalAdjustmentCharge(bool includeTableName = false){string name = "Total_Adjustment_Charge"; if (includeTableName) { name = "UnofficialBillSummaryByNumber."+name;}  return name; }
        public string FnPreviousBalance(bool includeTableName = false){string name = "Previous_Balance"; if (includeTableName) { name = "UnofficialBillSummaryByNumber."+name;}  return name; }
        public string FnStatementBalance(bool includeTableName = false){string name = "Statement_Balance"; if (includeTableName) { name = "UnofficialBillSummaryByNumber."+name;}  return name; }
        public string FnBalanceForward(bool includeTableName = false){string name = "Balance_Forward"; if (includeTableName) { name = "UnofficialBillSummaryByNumber."+name;}  return name; }
        public string FnCallCount(bool includeTableName = false){string name = "Call_Count"; if (includeTableName) { name = "UnofficialBillSummaryByNumber."+name;}  return name; }
        public string FnTotalMinutes(bool includeTableName = false){string name = "Total_Minutes"; if (includeTableName) { name = "UnofficialBillSummaryByNumber."+name;}  return name; }
    
    }
    /// <summary>
    /// ExplicitColumns limits NPoco's mapping to properties with a Column attribute, so a property
    /// added without one is neither read nor written.
    /// </summary>
    [Unique.Utilities.DTO.Reflection.TableOrView("UnofficialBillSummaryByNumber")]
    [TableName("UnofficialBillSummaryByNumber"), ExplicitColumns]
    [Serializable]
    public class DTOBasic : Unique.CoreBase.DTO.IDTOBase,
        Unique.CoreBase.DTO.GUIDField
    {
        /// <summary>
        /// GUID is non-nullable and is the identifier this class exposes alongside implementing
        /// GUIDField; a freshly constructed object holds Guid.Empty here until a row or caller sets
        /// it.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("GUID")]
        [Column("GUID")]
        public Guid GUID {get; set;}
        /// <summary>
        /// BilledHistoryGUID is also a non-nullable Guid, defaulting to Guid.Empty on a new object.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("BilledHistoryGUID")]
        [Column("BilledHistoryGUID")]
        public Guid BilledHistoryGUID {get; set;}
        [Unique.Utilities.DTO.Reflection.Column("Account_Number")]
        [Column("Account_Number")]
        public String AccountNumber {get; set;}
        [Unique.Utilities.DTO.Reflection.Column("Category")]
        [Column("Category")]
        public String Category {get; set;}
        /// <summary>
        /// First_Name and Last_Name are plain strings; the class does not require either to be set.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("First_Name")]
        [Column("First_Name")]
        public String FirstName {get; set;}
        [Unique.Utilities.DTO.Reflection.Column("Last_Name")]
        [Column("Last_Name")]
        public String LastName {get; set;}
        [Unique.Utilities.DTO.Reflection.Column("Item_Number_or_Name")]
        [Column("Item_Number_or_Name")]
        public String ItemNumberorName {get; set;}
        /// <summary>
        /// ItemType is stored as a raw byte? code; this file gives its values no meaning.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Item_Type")]
        [Column("Item_Type")]
        public byte? ItemType {get; set;}
        /// <summary>
        /// FiscalYear is a string here, not a number, so comparisons and sorting on it are textual.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Fiscal_Year")]
        [Column("Fiscal_Year")]
        public String FiscalYear {get; set;}
        /// <summary>
        /// BillSequence is a non-nullable byte, limited to 0 through 255, and reads 0 on an
        /// unfilled object.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Bill_Sequence")]
        [Column("Bill_Sequence")]
        public byte BillSequence {get; set;}
        /// <summary>
        /// The cycle bounds are separate month and day ints, each nullable; no year is stored with
        /// them and nothing here checks that they form a valid date.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Cycle_Start_Month")]
        [Column("Cycle_Start_Month")]
        public int? CycleStartMonth {get; set;}
        [Unique.Utilities.DTO.Reflection.Column("Cycle_Start_Day")]
        [Column("Cycle_Start_Day")]
        public int? CycleStartDay {get; set;}
        [Unique.Utilities.DTO.Reflection.Column("Cycle_End_Month")]
        [Column("Cycle_End_Month")]
        public int? CycleEndMonth {get; set;}
        [Unique.Utilities.DTO.Reflection.Column("Cycle_End_Day")]
        [Column("Cycle_End_Day")]
        public int? CycleEndDay {get; set;}
        /// <summary>
        /// Money totals and balances use decimal? so amounts keep exact decimal values, and null
        /// remains distinct from a zero total.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Total_OneTime_Charge")]
        [Column("Total_OneTime_Charge")]
        public decimal? TotalOneTimeCharge {get; set;}
        [Unique.Utilities.DTO.Reflection.Column("Total_Recurring_Charge")]
        [Column("Total_Recurring_Charge")]
        public decimal? TotalRecurringCharge {get; set;}
        [Unique.Utilities.DTO.Reflection.Column("Total_Call_Charge")]
        [Column("Total_Call_Charge")]
        public decimal? TotalCallCharge {get; set;}
        /// <summary>
        /// TotalPayment is kept as its own field; this class does not net it against the charges.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Total_Payment")]
        [Column("Total_Payment")]
        public decimal? TotalPayment {get; set;}
        [Unique.Utilities.DTO.Reflection.Column("Total_Adjustment_Charge")]
        [Column("Total_Adjustment_Charge")]
        public decimal? TotalAdjustmentCharge {get; set;}
        [Unique.Utilities.DTO.Reflection.Column("Previous_Balance")]
        [Column("Previous_Balance")]
        public decimal? PreviousBalance {get; set;}
        [Unique.Utilities.DTO.Reflection.Column("Statement_Balance")]
        [Column("Statement_Balance")]
        public decimal? StatementBalance {get; set;}
        /// <summary>
        /// Nothing in this class computes BalanceForward or StatementBalance from the other
        /// amounts; each holds whatever the view supplies.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Balance_Forward")]
        [Column("Balance_Forward")]
        public decimal? BalanceForward {get; set;}
        /// <summary>
        /// CallCount is int? while TotalMinutes below is double?, so minutes may carry a fractional
        /// part.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Call_Count")]
        [Column("Call_Count")]
        public int? CallCount {get; set;}
        [Unique.Utilities.DTO.Reflection.Column("Total_Minutes")]
        [Column("Total_Minutes")]
        public double? TotalMinutes {get; set;}
    

        /// <summary>
        /// Shallow clone: every property is a value type, nullable value type or immutable string,
        /// so the copy can be changed without affecting this row.
        /// </summary>
        public DTOBasic Copy()
        {return (DTOBasic)this.MemberwiseClone(); }
        
    
    }


	/// <summary>
	/// Query is an empty subclass; the type argument DTOBasic ties the inherited CommonQuery
	/// operations to this view's rows.
	/// </summary>
	public class Query : Unique.CoreBase.Root.DAOCore.DAODataCommand.CommonQuery<DTOBasic> {}
}
