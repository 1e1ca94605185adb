/*
 * Describes the BilledHistory table: one billed record per GUID, with its billing account, billing
 * period, billing and delivery dates, and a set of charge and balance amounts. SchemaDef and
 * SchemaName give the 25 column names, which use underscores (Bill_From_Date) while the C#
 * properties drop them (BillFromDate); the mapping attributes on DTOBasic join the two. DTOBasic
 * holds a row, Copy duplicates it, Compare.IsMatch tests every column, and Query.GetHelper pairs
 * the row type with SchemaName. Adding a column means touching four places: the constant, the Fn
 * method, the attributed property and the IsMatch check.
 */
namespace Unique.DTO.Table.BilledHistory
{
    using System;
    using Unique.CoreBase.DTO;
    using Unique.Lib.NPoco;
    using Unique.Utilities.DTO.Reflection;
    using Unique.CoreBase.Root.DAOCore.DAODataCommand;

    #region SchemaDef
    /// <summary>
    /// Constant names drop the underscores of their values, so FdBillFromDate holds
    /// "Bill_From_Date"; raw SQL must use the value, not the constant's name.
    /// </summary>
    public class SchemaDef
    {
        /// <summary>
        /// This string also appears in DTOBasic's TableOrView and TableName attributes and as the
        /// "BilledHistory." prefix in each Fn method.
        /// </summary>
        public const string TableOrViewName = "BilledHistory";
            public const string FdGUID = "GUID";
            public const string FdBillingAccountGUID = "BillingAccountGUID";
            public const string FdBillFromDate = "Bill_From_Date";
            public const string FdBillToDate = "Bill_To_Date";
            public const string FdPayment = "Payment";
            public const string FdNonMissionFundedOneTimeCharge = "Non_Mission_Funded_OneTime_Charge";
            public const string FdNonMissionFundedRecurringCharge = "Non_Mission_Funded_Recurring_Charge";
            public const string FdNonMissionFundedCallCharge = "Non_Mission_Funded_Call_Charge";
            public const string FdAdjustmentCharge = "Adjustment_Charge";
            public const string FdBilledDate = "Billed_Date";
            public const string FdFiscalYear = "Fiscal_Year";
            public const string FdCompletionTime = "Completion_Time";
            public const string FdDueDate = "Due_Date";
            public const string FdDateMailed = "Date_Mailed";
            public const string FdDateEMailed = "Date_EMailed";
            public const string FdDateCopied = "Date_Copied";
            public const string FdLastDeliveryAttemptDate = "Last_Delivery_Attempt_Date";
            public const string FdBillingCyclePlanGUID = "BillingCyclePlanGUID";
            public const string FdPreviousBalance = "Previous_Balance";
            public const string FdMissionFundedOneTimeCharge = "Mission_Funded_OneTime_Charge";
            public const string FdMissionFundedRecurringCharge = "Mission_Funded_Recurring_Charge";
            public const string FdMissionFundedCallCharge = "Mission_Funded_Call_Charge";
            public const string FdTotalOneTimeCharge = "Total_OneTime_Charge";
            public const string FdTotalRecurringCharge = "Total_Recurring_Charge";
            public const string FdTotalCallCharge = "Total_Call_Charge";
        }
    #endregion

    #region SchemaName
    /// <summary>
    /// Each Fn method returns a fixed column name and prefixes "BilledHistory." when
    /// includeTableName is true. The literals repeat the SchemaDef values instead of reading them,
    /// so both must be changed together.
    /// </summary>
    public class SchemaName
    {
        public string TableOrViewName()
        {
            return SchemaDef.TableOrViewName;
        }
            /// <summary>
            /// The prefixed form "BilledHistory.GUID" keeps the key distinct when joined with
            /// another table that has a GUID column.
            /// </summary>
            public string FnGUID(bool includeTableName = false)
            {
                string retVal = "GUID";
                if (includeTableName)
                {
                    retVal = "BilledHistory." + retVal;
                }
                return retVal;
            }
            /// <summary>
            /// Example: FnBillingAccountGUID(true) returns "BilledHistory.BillingAccountGUID".
            /// </summary>
            public string FnBillingAccountGUID(bool includeTableName = false)
            {
                string retVal = "BillingAccountGUID";
                if (includeTableName)
                {
                    retVal = "BilledHistory." + retVal;
                }
                return retVal;
            }
            /// <summary>
            /// Example: FnBillFromDate() returns "Bill_From_Date", and FnBillFromDate(true) returns
            /// "BilledHistory.Bill_From_Date".
            /// </summary>
            public string FnBillFromDate(bool includeTableName = false)
            {
                string retVal = "Bill_From_Date";
                if (includeTableName)
                {
                    retVal = "BilledHistory." + retVal;
                }
                return retVal;
            }
            public string FnBillToDate(bool includeTableName = false)
            {
                string retVal = "Bill_To_Date";
                if (includeTableName)
                {
                    retVal = "BilledHistory." + retVal;
                }
                return retVal;
            }
            public string FnPayment(bool includeTableName = false)
            {
                string retVal = "Payment";
                if (includeTableName)
                {
                    retVal = "BilledHistory." + retVal;
                }
                return retVal;
            }
            /// <summary>
            /// Non_Mission_Funded and Mission_Funded each come in OneTime, Recurring and Call
            /// forms, and Total_ has the same three; each name is a separate column with its own Fn
            /// method.
            /// </summary>
            public string FnNonMissionFundedOneTimeCharge(bool includeTableName = false)
            {
                string retVal = "Non_Mission_Funded_OneTime_Charge";
                if (includeTableName)
                {
                    retVal = "BilledHistory." + retVal;
                }
                return retVal;
            }
            public string FnNonMissionFundedRecurringCharge(bool includeTableName = false)
            {
                string retVal = "Non_Mission_Funded_Recurring_Charge";
                if (includeTableName)
                {
                    retVal = "BilledHistory." + retVal;
                }
                return retVal;
            }
            public string FnNonMissionFundedCallCharge(bool includeTableName = false)
            {
                string retVal = "Non_Mission_Funded_Call_Charge";
                if (includeTableName)
                {
                    retVal = "BilledHistory." + retVal;
                }
                return retVal;
            }
            public string FnAdjustmentCharge(bool includeTableName = false)
            {
                string retVal = "Adjustment_Charge";
                if (includeTableName)
                {
                    retVal = "BilledHistory." + retVal;
                }
                return retVal;
            }
            public string FnBilledDate(bool includeTableName = false)
            {
                string retVal = "Billed_Date";
                if (includeTableName)
                {
                    retVal = "BilledHistory." + retVal;
                }
                return retVal;
            }
            /// <summary>
            /// Fiscal_Year maps to a string property on DTOBasic, not a number, so values paired
            /// with this name should be strings.
            /// </summary>
            public string FnFiscalYear(bool includeTableName = false)
            {
                string retVal = "Fiscal_Year";
                if (includeTableName)
                {
                    retVal = "BilledHistory." + retVal;
                }
                return retVal;
            }
            /// <summary>
            /// Completion_Time maps to a Nullable&lt;DateTime&gt;, unlike Billed_Date and Due_Date.
            /// </summary>
            public string FnCompletionTime(bool includeTableName = false)
            {
                string retVal = "Completion_Time";
                if (includeTableName)
                {
                    retVal = "BilledHistory." + retVal;
                }
                return retVal;
            }
            public string FnDueDate(bool includeTableName = false)
            {
                string retVal = "Due_Date";
                if (includeTableName)
                {
                    retVal = "BilledHistory." + retVal;
                }
                return retVal;
            }
            /// <summary>
            /// Date_Mailed, Date_EMailed, Date_Copied and Last_Delivery_Attempt_Date all map to
            /// nullable dates on DTOBasic.
            /// </summary>
            public string FnDateMailed(bool includeTableName = false)
            {
                string retVal = "Date_Mailed";
                if (includeTableName)
                {
                    retVal = "BilledHistory." + retVal;
                }
                return retVal;
            }
            public string FnDateEMailed(bool includeTableName = false)
            {
                string retVal = "Date_EMailed";
                if (includeTableName)
                {
                    retVal = "BilledHistory." + retVal;
                }
                return retVal;
            }
            public string FnDateCopied(bool includeTableName = false)
            {
                string retVal = "Date_Copied";
                if (includeTableName)
                {
                    retVal = "BilledHistory." + retVal;
                }
                return retVal;
            }
            public string FnLastDeliveryAttemptDate(bool includeTableName = false)
            {
                string retVal = "Last_Delivery_Attempt_Date";
                if (includeTableName)
                {
                    retVal = "BilledHistory." + retVal;
                }
                return retVal;
            }
            public string FnBillingCyclePlanGUID(bool includeTableName = false)
            {
                string retVal = "BillingCyclePlanGUID";
                if (includeTableName)
                {
                    retVal = "BilledHistory." + retVal;
                }
                return retVal;
            }
            /// <summary>
            /// Previous_Balance is a stored column; nothing here computes it from other rows.
            /// </summary>
            public string FnPreviousBalance(bool includeTableName = false)
            {
                string retVal = "Previous_Balance";
                if (includeTableName)
                {
                    retVal = "BilledHistory." + retVal;
                }
                return retVal;
            }
            public string FnMissionFundedOneTimeCharge(bool includeTableName = false)
            {
                string retVal = "Mission_Funded_OneTime_Charge";
                if (includeTableName)
                {
                    retVal = "BilledHistory." + retVal;
                }
                return retVal;
            }
            public string FnMissionFundedRecurringCharge(bool includeTableName = false)
            {
                string retVal = "Mission_Funded_Recurring_Charge";
                if (includeTableName)
                {
                    retVal = "BilledHistory." + retVal;
                }
                return retVal;
            }
            public string FnMissionFundedCallCharge(bool includeTableName = false)
            {
                string retVal = "Mission_Funded_Call_Charge";
                if (includeTableName)
                {
                    retVal = "BilledHistory." + retVal;
                }
                return retVal;
            }
            /// <summary>
            /// Total_OneTime_Charge is a stored column like the others; nothing in this file
            /// derives it from the Mission_Funded and Non_Mission_Funded amounts.
            /// </summary>
            public string FnTotalOneTimeCharge(bool includeTableName = false)
            {
                string retVal = "Total_OneTime_Charge";
                if (includeTableName)
                {
                    retVal = "BilledHistory." + retVal;
                }
                return retVal;
            }
            public string FnTotalRecurringCharge(bool includeTableName = false)
            {
                string retVal = "Total_Recurring_Charge";
                if (includeTableName)
                {
                    retVal = "BilledHistory." + retVal;
                }
                return retVal;
            }
            public string FnTotalCallCharge(bool includeTableName = false)
            {
                string retVal = "Total_Call_Charge";
                if (includeTableName)
                {
                    retVal = "BilledHistory." + retVal;
                }
                return retVal;
            }
        }
    #endregion

    #region DTOBasic
    /// <summary>
    /// GUID is the sole key; the class also implements GUIDField.
    /// </summary>
    [Serializable]
    [TableOrView("BilledHistory")]
    [TableName("BilledHistory")]
    [Unique.Lib.NPoco.PrimaryKey("GUID")]
    [ExplicitColumns]
    public class DTOBasic: IDTOBase, GUIDField
    { 
                    /// <summary>
                    /// This reflection PrimaryKey marker and the class-level NPoco
                    /// PrimaryKey("GUID") must name the same column.
                    /// </summary>
                    [Unique.Utilities.DTO.Reflection.PrimaryKey]
            [Unique.Utilities.DTO.Reflection.Column("GUID")]
            [Unique.Lib.NPoco.Column("GUID")]
            public System.Guid GUID {get;set;}

            /// <summary>
            /// Non-nullable, so a new DTOBasic holds Guid.Empty here until it is assigned.
            /// </summary>
            [Unique.Utilities.DTO.Reflection.Column("BillingAccountGUID")]
            [Unique.Lib.NPoco.Column("BillingAccountGUID")]
            public System.Guid BillingAccountGUID {get;set;}

            /// <summary>
            /// BillFromDate, BillToDate, BilledDate and DueDate are non-nullable DateTime and
            /// default to DateTime.MinValue on a new instance. The completion and delivery dates
            /// further down are nullable and default to null.
            /// </summary>
            [Unique.Utilities.DTO.Reflection.Column("Bill_From_Date")]
            [Unique.Lib.NPoco.Column("Bill_From_Date")]
            public System.DateTime BillFromDate {get;set;}

            [Unique.Utilities.DTO.Reflection.Column("Bill_To_Date")]
            [Unique.Lib.NPoco.Column("Bill_To_Date")]
            public System.DateTime BillToDate {get;set;}

            /// <summary>
            /// Payment and every charge and balance amount are Nullable&lt;decimal&gt;, so null (no
            /// value) is kept apart from 0m.
            /// </summary>
            [Unique.Utilities.DTO.Reflection.Column("Payment")]
            [Unique.Lib.NPoco.Column("Payment")]
            public System.Nullable<decimal> Payment {get;set;}

            [Unique.Utilities.DTO.Reflection.Column("Non_Mission_Funded_OneTime_Charge")]
            [Unique.Lib.NPoco.Column("Non_Mission_Funded_OneTime_Charge")]
            public System.Nullable<decimal> NonMissionFundedOneTimeCharge {get;set;}

            [Unique.Utilities.DTO.Reflection.Column("Non_Mission_Funded_Recurring_Charge")]
            [Unique.Lib.NPoco.Column("Non_Mission_Funded_Recurring_Charge")]
            public System.Nullable<decimal> NonMissionFundedRecurringCharge {get;set;}

            [Unique.Utilities.DTO.Reflection.Column("Non_Mission_Funded_Call_Charge")]
            [Unique.Lib.NPoco.Column("Non_Mission_Funded_Call_Charge")]
            public System.Nullable<decimal> NonMissionFundedCallCharge {get;set;}

            /// <summary>
            /// Adjustment_Charge is nullable like the other amounts; its sign is not constrained
            /// here.
            /// </summary>
            [Unique.Utilities.DTO.Reflection.Column("Adjustment_Charge")]
            [Unique.Lib.NPoco.Column("Adjustment_Charge")]
            public System.Nullable<decimal> AdjustmentCharge {get;set;}

            [Unique.Utilities.DTO.Reflection.Column("Billed_Date")]
            [Unique.Lib.NPoco.Column("Billed_Date")]
            public System.DateTime BilledDate {get;set;}

            /// <summary>
            /// Held as a string, so its format is whatever the column stores; nothing here parses
            /// it.
            /// </summary>
            [Unique.Utilities.DTO.Reflection.Column("Fiscal_Year")]
            [Unique.Lib.NPoco.Column("Fiscal_Year")]
            public string FiscalYear {get;set;}

            /// <summary>
            /// CompletionTime is a nullable DateTime, so a new instance starts with null rather
            /// than DateTime.MinValue.
            /// </summary>
            [Unique.Utilities.DTO.Reflection.Column("Completion_Time")]
            [Unique.Lib.NPoco.Column("Completion_Time")]
            public System.Nullable<System.DateTime> CompletionTime {get;set;}

            [Unique.Utilities.DTO.Reflection.Column("Due_Date")]
            [Unique.Lib.NPoco.Column("Due_Date")]
            public System.DateTime DueDate {get;set;}

            /// <summary>
            /// Each delivery date (mailed, e-mailed, copied, last attempt) is independently
            /// nullable; nothing here ties them together.
            /// </summary>
            [Unique.Utilities.DTO.Reflection.Column("Date_Mailed")]
            [Unique.Lib.NPoco.Column("Date_Mailed")]
            public System.Nullable<System.DateTime> DateMailed {get;set;}

            [Unique.Utilities.DTO.Reflection.Column("Date_EMailed")]
            [Unique.Lib.NPoco.Column("Date_EMailed")]
            public System.Nullable<System.DateTime> DateEMailed {get;set;}

            [Unique.Utilities.DTO.Reflection.Column("Date_Copied")]
            [Unique.Lib.NPoco.Column("Date_Copied")]
            public System.Nullable<System.DateTime> DateCopied {get;set;}

            [Unique.Utilities.DTO.Reflection.Column("Last_Delivery_Attempt_Date")]
            [Unique.Lib.NPoco.Column("Last_Delivery_Attempt_Date")]
            public System.Nullable<System.DateTime> LastDeliveryAttemptDate {get;set;}

            /// <summary>
            /// This is the only Nullable&lt;Guid&gt; column, so unlike BillingAccountGUID it can be
            /// left null.
            /// </summary>
            [Unique.Utilities.DTO.Reflection.Column("BillingCyclePlanGUID")]
            [Unique.Lib.NPoco.Column("BillingCyclePlanGUID")]
            public System.Nullable<System.Guid> BillingCyclePlanGUID {get;set;}

            [Unique.Utilities.DTO.Reflection.Column("Previous_Balance")]
            [Unique.Lib.NPoco.Column("Previous_Balance")]
            public System.Nullable<decimal> PreviousBalance {get;set;}

            [Unique.Utilities.DTO.Reflection.Column("Mission_Funded_OneTime_Charge")]
            [Unique.Lib.NPoco.Column("Mission_Funded_OneTime_Charge")]
            public System.Nullable<decimal> MissionFundedOneTimeCharge {get;set;}

            [Unique.Utilities.DTO.Reflection.Column("Mission_Funded_Recurring_Charge")]
            [Unique.Lib.NPoco.Column("Mission_Funded_Recurring_Charge")]
            public System.Nullable<decimal> MissionFundedRecurringCharge {get;set;}

            [Unique.Utilities.DTO.Reflection.Column("Mission_Funded_Call_Charge")]
            [Unique.Lib.NPoco.Column("Mission_Funded_Call_Charge")]
            public System.Nullable<decimal> MissionFundedCallCharge {get;set;}

            /// <summary>
            /// The three Total_ amounts are separate stored columns, not computed properties, so
            /// setting the Mission_Funded or Non_Mission_Funded amounts does not change them.
            /// </summary>
            [Unique.Utilities.DTO.Reflection.Column("Total_OneTime_Charge")]
            [Unique.Lib.NPoco.Column("Total_OneTime_Charge")]
            public System.Nullable<decimal> TotalOneTimeCharge {get;set;}

            [Unique.Utilities.DTO.Reflection.Column("Total_Recurring_Charge")]
            [Unique.Lib.NPoco.Column("Total_Recurring_Charge")]
            public System.Nullable<decimal> TotalRecurringCharge {get;set;}

            [Unique.Utilities.DTO.Reflection.Column("Total_Call_Charge")]
            [Unique.Lib.NPoco.Column("Total_Call_Charge")]
            public System.Nullable<decimal> TotalCallCharge {get;set;}

        /// <summary>
        /// MemberwiseClone copies each value-type property and the FiscalYear string reference.
        /// Strings are immutable, so changing the copy's properties never alters the original.
        /// </summary>
        public DTOBasic Copy()
        {
            return (DTOBasic)this.MemberwiseClone();
        }
    }
    #endregion

    #region Comapare Methods

    public class Compare
    {
        /// <summary>
        /// Compares all 25 columns in declaration order and returns false at the first difference,
        /// so true means every column is equal. A null argument throws a NullReferenceException on
        /// the first read.
        /// </summary>
        public static bool IsMatch(DTOBasic first, DTOBasic second)
        {
            // GUID is checked first, so rows with different keys fail on the first comparison.
            if (first.GUID != second.GUID)
                return false;

            if (first.BillingAccountGUID != second.BillingAccountGUID)
                return false;

            // DateTime equality compares ticks only, so two values with the same ticks but
            // different Kind (Utc vs Local) count as equal.
            if (first.BillFromDate != second.BillFromDate)
                return false;

            if (first.BillToDate != second.BillToDate)
                return false;

            // Lifted != on Nullable<decimal> treats null vs null as equal and null vs 0m as a
            // difference. Decimal equality ignores scale, so 1.0m matches 1.00m.
            if (first.Payment != second.Payment)
                return false;

            // Each charge check below works like Payment's: a lifted Nullable<decimal> comparison
            // with scale ignored.
            if (first.NonMissionFundedOneTimeCharge != second.NonMissionFundedOneTimeCharge)
                return false;

            if (first.NonMissionFundedRecurringCharge != second.NonMissionFundedRecurringCharge)
                return false;

            if (first.NonMissionFundedCallCharge != second.NonMissionFundedCallCharge)
                return false;

            if (first.AdjustmentCharge != second.AdjustmentCharge)
                return false;

            if (first.BilledDate != second.BilledDate)
                return false;

            // String != is an ordinal, case-sensitive value comparison, so "FY1" vs "fy1", or null
            // vs "", counts as different.
            if (first.FiscalYear != second.FiscalYear)
                return false;

            // Nullable DateTime: two nulls match, but a null and any date do not.
            if (first.CompletionTime != second.CompletionTime)
                return false;

            // DueDate is non-nullable, so two fresh instances, both at DateTime.MinValue, match
            // here.
            if (first.DueDate != second.DueDate)
                return false;

            if (first.DateMailed != second.DateMailed)
                return false;

            if (first.DateEMailed != second.DateEMailed)
                return false;

            if (first.DateCopied != second.DateCopied)
                return false;

            if (first.LastDeliveryAttemptDate != second.LastDeliveryAttemptDate)
                return false;

            // Nullable Guid: null and Guid.Empty are different values here.
            if (first.BillingCyclePlanGUID != second.BillingCyclePlanGUID)
                return false;

            if (first.PreviousBalance != second.PreviousBalance)
                return false;

            if (first.MissionFundedOneTimeCharge != second.MissionFundedOneTimeCharge)
                return false;

            if (first.MissionFundedRecurringCharge != second.MissionFundedRecurringCharge)
                return false;

            if (first.MissionFundedCallCharge != second.MissionFundedCallCharge)
                return false;

            if (first.TotalOneTimeCharge != second.TotalOneTimeCharge)
                return false;

            if (first.TotalRecurringCharge != second.TotalRecurringCharge)
                return false;

            // This is the last of the 25 checks; a column added to DTOBasic is ignored by IsMatch
            // until a check for it is added before the return.
            if (first.TotalCallCharge != second.TotalCallCharge)
                return false;




            return true;
        }
    }
    #endregion

    #region Query

    public class Query : CommonTableQuery<DTOBasic>
    {
        /// <summary>
        /// Returns a fresh helper on each call; its SchemaName type argument is the class whose Fn
        /// methods give this table's column names.
        /// </summary>
        public static InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
        {
            return new InstanceTableQuery<DTOBasic, SchemaName>();
        }
    }
    #endregion
}
