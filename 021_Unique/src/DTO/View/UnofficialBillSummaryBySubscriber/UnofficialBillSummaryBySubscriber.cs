/*
 * Maps rows of the UnofficialBillSummaryBySubscriber view onto DTOBasic objects and provides the
 * view's column names as strings for building queries. Each DTOBasic property carries two
 * attribute sets, one from the project's reflection utilities and one for NPoco, and both must
 * name the same view column. SchemaDef exposes those names as compile-time constants. SchemaName
 * returns them from instance methods that can qualify them with the view name. Query binds the
 * shared CommonQuery base to DTOBasic and adds nothing of its own, so all query behaviour comes
 * from that base.
 */
namespace Unique.DTO.View.UnofficialBillSummaryBySubscriber
{
    // Base form of the view
    [System.Serializable]
    [Unique.Utilities.DTO.Reflection.TableOrView("UnofficialBillSummaryBySubscriber")]
    [Unique.Lib.NPoco.TableName("UnofficialBillSummaryBySubscriber")]
    [Unique.Lib.NPoco.ExplicitColumns()]
    public class DTOBasic : Unique.CoreBase.DTO.IDTOBase, Unique.CoreBase.DTO.GUIDField
    {
                
        /// <summary>
        /// Each property repeats its column name in two attributes. With ExplicitColumns on the
        /// class, NPoco maps only properties marked with its Column attribute, so a property
        /// without that attribute would not be filled from the view. A renamed column must
        /// therefore be changed in both attributes, in SchemaDef and in SchemaName.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("GUID")]
        [Unique.Lib.NPoco.Column("GUID")]
        public System.Guid GUID {get; set;}
                
        /// <summary>
        /// This property and GUID are plain, non-nullable value types, unlike the nullable amounts
        /// below. An instance built with new rather than read from the view still holds the type's
        /// default value here.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("BilledHistoryGUID")]
        [Unique.Lib.NPoco.Column("BilledHistoryGUID")]
        public System.Guid BilledHistoryGUID {get; set;}
                
        [Unique.Utilities.DTO.Reflection.Column("Account_Number")]
        [Unique.Lib.NPoco.Column("Account_Number")]
        public string AccountNumber {get; set;}
                
        [Unique.Utilities.DTO.Reflection.Column("Category")]
        [Unique.Lib.NPoco.Column("Category")]
        public string Category {get; set;}
                
        [Unique.Utilities.DTO.Reflection.Column("First_Name")]
        [Unique.Lib.NPoco.Column("First_Name")]
        public string FirstName {get; set;}
                
        [Unique.Utilities.DTO.Reflection.Column("Last_Name")]
        [Unique.Lib.NPoco.Column("Last_Name")]
        public string LastName {get; set;}
                
        /// <summary>
        /// The fiscal year is carried as text, so any ordering or comparison done on this property
        /// in C# is a string comparison. For example, "10" sorts before "9" ordinally.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Fiscal_Year")]
        [Unique.Lib.NPoco.Column("Fiscal_Year")]
        public string FiscalYear {get; set;}
                
        /// <summary>
        /// A byte holds only 0 to 255. Unlike the columns that follow, this property is not
        /// nullable.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Bill_Sequence")]
        [Unique.Lib.NPoco.Column("Bill_Sequence")]
        public byte BillSequence {get; set;}
                
        /// <summary>
        /// The four cycle parts are separate nullable ints, and any of them may be null
        /// independently. Nothing in this class checks that a month is 1 to 12, that a day fits its
        /// month, or that start and end are both present.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Cycle_Start_Month")]
        [Unique.Lib.NPoco.Column("Cycle_Start_Month")]
        public int? CycleStartMonth {get; set;}
                
        [Unique.Utilities.DTO.Reflection.Column("Cycle_Start_Day")]
        [Unique.Lib.NPoco.Column("Cycle_Start_Day")]
        public int? CycleStartDay {get; set;}
                
        [Unique.Utilities.DTO.Reflection.Column("Cycle_End_Month")]
        [Unique.Lib.NPoco.Column("Cycle_End_Month")]
        public int? CycleEndMonth {get; set;}
                
        [Unique.Utilities.DTO.Reflection.Column("Cycle_End_Day")]
        [Unique.Lib.NPoco.Column("Cycle_End_Day")]
        public int? CycleEndDay {get; set;}
                
        /// <summary>
        /// Money totals are decimal?, so a missing amount stays null rather than becoming zero.
        /// With C# lifted operators, a sum involving a null is itself null: 12.50m + null gives
        /// null. Callers that want a numeric sum need to substitute zero first, for example with ??
        /// 0m.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Total_OneTime_Charge")]
        [Unique.Lib.NPoco.Column("Total_OneTime_Charge")]
        public decimal? TotalOneTimeCharge {get; set;}
                
        [Unique.Utilities.DTO.Reflection.Column("Total_Recurring_Charge")]
        [Unique.Lib.NPoco.Column("Total_Recurring_Charge")]
        public decimal? TotalRecurringCharge {get; set;}
                
        [Unique.Utilities.DTO.Reflection.Column("Total_Call_Charge")]
        [Unique.Lib.NPoco.Column("Total_Call_Charge")]
        public decimal? TotalCallCharge {get; set;}
                
        [Unique.Utilities.DTO.Reflection.Column("Total_Payment")]
        [Unique.Lib.NPoco.Column("Total_Payment")]
        public decimal? TotalPayment {get; set;}
                
        [Unique.Utilities.DTO.Reflection.Column("Total_Adjustment_Charge")]
        [Unique.Lib.NPoco.Column("Total_Adjustment_Charge")]
        public decimal? TotalAdjustmentCharge {get; set;}
                
        /// <summary>
        /// The balance fields hold whatever the view returns. This class neither computes nor
        /// checks any relation between the previous, statement and forward balances.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Previous_Balance")]
        [Unique.Lib.NPoco.Column("Previous_Balance")]
        public decimal? PreviousBalance {get; set;}
                
        [Unique.Utilities.DTO.Reflection.Column("Statement_Balance")]
        [Unique.Lib.NPoco.Column("Statement_Balance")]
        public decimal? StatementBalance {get; set;}
                
        [Unique.Utilities.DTO.Reflection.Column("Balance_Forward")]
        [Unique.Lib.NPoco.Column("Balance_Forward")]
        public decimal? BalanceForward {get; set;}
                
        /// <summary>
        /// Because the call count is a nullable int, null here is distinct from zero calls.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Call_Count")]
        [Unique.Lib.NPoco.Column("Call_Count")]
        public int? CallCount {get; set;}
                
        /// <summary>
        /// Minutes use double rather than decimal, so sums carry binary floating-point rounding.
        /// For example, 0.1 + 0.2 gives 0.30000000000000004, so exact equality tests on totals can
        /// fail.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Total_Minutes")]
        [Unique.Lib.NPoco.Column("Total_Minutes")]
        public double? TotalMinutes {get; set;}

        /// <summary>
        /// Makes a shallow copy via MemberwiseClone. Every property here is a value type, a
        /// nullable value type or an immutable string, so changing a property on the copy leaves
        /// the source unchanged. That would no longer hold if a mutable reference-type property
        /// were added.
        /// </summary>
        public DTOBasic Copy()
        {
            return (DTOBasic)this.MemberwiseClone();
        }
    }

    /// <summary>
    /// Holds column names as const strings, which can be used wherever a compile-time constant is
    /// required, such as attribute arguments or switch cases. Consts are copied into calling code
    /// at compile time, so changing a value here requires those callers to be rebuilt.
    /// </summary>
    public class SchemaDef
    {
        /// <summary>
        /// This is the same literal as in the TableOrView and TableName attributes and in
        /// SchemaName.TableOrViewName(). None of these refer to each other, so renaming the view
        /// means editing each one.
        /// </summary>
        public const string TableOrViewName = "UnofficialBillSummaryBySubscriber";
        public const string FdGUID = "GUID";
        public const string FdBilledHistoryGUID = "BilledHistoryGUID";
        public const string FdAccountNumber = "Account_Number";
        public const string FdCategory = "Category";
        public const string FdFirstName = "First_Name";
        public const string FdLastName = "Last_Name";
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

    /// <summary>
    /// Instance-method counterpart of SchemaDef. It holds no state, so any instance gives the same
    /// results. Each Fn method returns the bare column name, or, when includeTableName is true, the
    /// name prefixed with the view name and a dot.
    /// </summary>
    public class SchemaName
    {
        /// <summary>
        /// Returns the view name that the Fn methods below use as their prefix. Those methods
        /// repeat the literal rather than calling this method.
        /// </summary>
        public string TableOrViewName()
        {
            return "UnofficialBillSummaryBySubscriber";
        }
    
                
                /// <summary>
                /// With the default false this returns GUID; with true it returns
                /// UnofficialBillSummaryBySubscriber.GUID. No brackets or quotes are added, so the
                /// result works in SQL only where raw identifiers are valid.
                /// </summary>
                public string FnGUID(bool includeTableName = false)
                {
                    string name = "GUID";
            
                    if (includeTableName)
                    {
                        // The prefix is joined by plain string concatenation, so the result is
                        // exactly view name, dot, column name, with no spaces.
                        name = "UnofficialBillSummaryBySubscriber." + name;
                    }
            
                    return name;
                }
                        
                public string FnBilledHistoryGUID(bool includeTableName = false)
                {
                    string name = "BilledHistoryGUID";
            
                    if (includeTableName)
                    {
                        name = "UnofficialBillSummaryBySubscriber." + name;
                    }
            
                    return name;
                }
                        
                /// <summary>
                /// Example: FnAccountNumber() gives Account_Number, and FnAccountNumber(true) gives
                /// UnofficialBillSummaryBySubscriber.Account_Number.
                /// </summary>
                public string FnAccountNumber(bool includeTableName = false)
                {
                    string name = "Account_Number";
            
                    if (includeTableName)
                    {
                        name = "UnofficialBillSummaryBySubscriber." + name;
                    }
            
                    return name;
                }
                        
                public string FnCategory(bool includeTableName = false)
                {
                    string name = "Category";
            
                    if (includeTableName)
                    {
                        name = "UnofficialBillSummaryBySubscriber." + name;
                    }
            
                    return name;
                }
                        
                public string FnFirstName(bool includeTableName = false)
                {
                    string name = "First_Name";
            
                    if (includeTableName)
                    {
                        name = "UnofficialBillSummaryBySubscriber." + name;
                    }
            
                    return name;
                }
                        
                public string FnLastName(bool includeTableName = false)
                {
                    string name = "Last_Name";
            
                    if (includeTableName)
                    {
                        name = "UnofficialBillSummaryBySubscriber." + name;
                    }
            
                    return name;
                }
                        
                public string FnFiscalYear(bool includeTableName = false)
                {
                    string name = "Fiscal_Year";
            
                    if (includeTableName)
                    {
                        name = "UnofficialBillSummaryBySubscriber." + name;
                    }
            
                    return name;
                }
                        
                public string FnBillSequence(bool includeTableName = false)
                {
                    string name = "Bill_Sequence";
            
                    if (includeTableName)
                    {
                        name = "UnofficialBillSummaryBySubscriber." + name;
                    }
            
                    return name;
                }
                        
                public string FnCycleStartMonth(bool includeTableName = false)
                {
                    string name = "Cycle_Start_Month";
            
                    if (includeTableName)
                    {
                        name = "UnofficialBillSummaryBySubscriber." + name;
                    }
            
                    return name;
                }
                        
                public string FnCycleStartDay(bool includeTableName = false)
                {
                    string name = "Cycle_Start_Day";
            
                    if (includeTableName)
                    {
                        name = "UnofficialBillSummaryBySubscriber." + name;
                    }
            
                    return name;
                }
                        
                public string FnCycleEndMonth(bool includeTableName = false)
                {
                    string name = "Cycle_End_Month";
            
                    if (includeTableName)
                    {
                        name = "UnofficialBillSummaryBySubscriber." + name;
                    }
            
                    return name;
                }
                        
                public string FnCycleEndDay(bool includeTableName = false)
                {
                    string name = "Cycle_End_Day";
            
                    if (includeTableName)
                    {
                        name = "UnofficialBillSummaryBySubscriber." + name;
                    }
            
                    return name;
                }
                        
                /// <summary>
                /// The returned string must stay equal to SchemaDef.FdTotalOneTimeCharge and to the
                /// Column attributes on TotalOneTimeCharge, or generated SQL will not refer to the
                /// mapped column.
                /// </summary>
                public string FnTotalOneTimeCharge(bool includeTableName = false)
                {
                    string name = "Total_OneTime_Charge";
            
                    if (includeTableName)
                    {
                        name = "UnofficialBillSummaryBySubscriber." + name;
                    }
            
                    return name;
                }
                        
                public string FnTotalRecurringCharge(bool includeTableName = false)
                {
                    string name = "Total_Recurring_Charge";
            
                    if (includeTableName)
                    {
                        name = "UnofficialBillSummaryBySubscriber." + name;
                    }
            
                    return name;
                }
                        
                public string FnTotalCallCharge(bool includeTableName = false)
                {
                    string name = "Total_Call_Charge";
            
                    if (includeTableName)
                    {
                        name = "UnofficialBillSummaryBySubscriber." + name;
                    }
            
                    return name;
                }
                        
                public string FnTotalPayment(bool includeTableName = false)
                {
                    string name = "Total_Payment";
            
                    if (includeTableName)
                    {
                        name = "UnofficialBillSummaryBySubscriber." + name;
                    }
            
                    return name;
                }
                        
                public string FnTotalAdjustmentCharge(bool includeTableName = false)
                {
                    string name = "Total_Adjustment_Charge";
            
                    if (includeTableName)
                    {
                        name = "UnofficialBillSummaryBySubscriber." + name;
                    }
            
                    return name;
                }
                        
                public string FnPreviousBalance(bool includeTableName = false)
                {
                    string name = "Previous_Balance";
            
                    if (includeTableName)
                    {
                        name = "UnofficialBillSummaryBySubscriber." + name;
                    }
            
                    return name;
                }
                        
                public string FnStatementBalance(bool includeTableName = false)
                {
                    string name = "Statement_Balance";
            
                    if (includeTableName)
                    {
                        name = "UnofficialBillSummaryBySubscriber." + name;
                    }
            
                    return name;
                }
                        
                public string FnBalanceForward(bool includeTableName = false)
                {
                    string name = "Balance_Forward";
            
                    if (includeTableName)
                    {
                        name = "UnofficialBillSummaryBySubscriber." + name;
                    }
            
                    return name;
                }
                        
                public string FnCallCount(bool includeTableName = false)
                {
                    string name = "Call_Count";
            
                    if (includeTableName)
                    {
                        name = "UnofficialBillSummaryBySubscriber." + name;
                    }
            
                    return name;
                }
                        
                /// <summary>
                /// This is the last per-column method. Adding a column to the view needs a property
                /// on DTOBasic, a constant in SchemaDef and a method here, since none of these is
                /// derived from the others.
                /// </summary>
                public string FnTotalMinutes(bool includeTableName = false)
                {
                    string name = "Total_Minutes";
            
                    if (includeTableName)
                    {
                        name = "UnofficialBillSummaryBySubscriber." + name;
                    }
            
                    return name;
                }
            }

    /// <summary>
    /// An empty subclass: all query behaviour is inherited from CommonQuery, with DTOBasic as its
    /// row type.
    /// </summary>
    public class Query : Unique.CoreBase.Root.DAOCore.DAODataCommand.CommonQuery<DTOBasic>
    {
    }
}
