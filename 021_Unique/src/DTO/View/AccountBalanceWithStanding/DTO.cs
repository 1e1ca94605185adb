/*
 * Describes the AccountBalanceWithStanding view in the same forms as the Complete views. SchemaDef
 * has constants, SchemaName has methods returning a column name bare or prefixed with the view
 * name, and DTOBasic's properties are bound to columns by attributes, with Query closed over
 * DTOBasic. The view has 14 columns, each also present under the same name in
 * AccountBalanceUnofficialComplete, which adds subscriber, open and close date, and Current_
 * columns. No class here holds state; the names are repeated as literals in every class and
 * attribute, so they must change together.
 */
namespace Unique.DTO.View.AccountBalanceWithStanding
{
    using System;
    

    using Unique.CoreBase.DTO;

    /// <summary>
    /// Usable in attribute arguments and case labels; const values are copied into reading
    /// assemblies at compile time, so changing one requires rebuilding those assemblies.
    /// </summary>
    public class SchemaDef
    { 
        /// <summary>
        /// The same view name is also written in SchemaName.TableOrViewName() and on DTOBasic's
        /// TableOrView and TableName attributes.
        /// </summary>
        public const string TableOrViewName = "AccountBalanceWithStanding"; //AccountBalanceWithStanding

        public const string FdGUID = "GUID"; //GUID
        public const string FdAccountNumber = "Account_Number"; //Account_Number
        public const string FdDueDate = "Due_Date"; //Due_Date
        public const string FdDaysPastDue = "Days_Past_Due"; //Days_Past_Due
        public const string FdAccountType = "Account_Type"; //Account_Type
        public const string FdStatus = "Status"; //Status
        public const string FdStatementBalance = "Statement_Balance"; //Statement_Balance
        public const string FdTotalPendingPaymentAmount = "Total_Pending_Payment_Amount"; //Total_Pending_Payment_Amount
        public const string FdAmountPastDue = "Amount_Past_Due"; //Amount_Past_Due
        public const string FdBalanceAfterPendingPayments = "Balance_After_Pending_Payments"; //Balance_After_Pending_Payments
        public const string FdBilledHistoryGUID = "BilledHistoryGUID"; //BilledHistoryGUID
        /// <summary>
        /// Created_Date comes before Account_Standing here, unlike the Complete views; constant
        /// order has no effect on values, only on how the lists line up when compared.
        /// </summary>
        public const string FdCreatedDate = "Created_Date"; //Created_Date
        public const string FdAccountStanding = "Account_Standing"; //Account_Standing
        /// <summary>
        /// FdDaysInPaycheckage is "Days_In_Paycheckage", the column that DTOBasic's
        /// DaysInPaycheckage property reads as Int32?.
        /// </summary>
        public const string FdDaysInPaycheckage = "Days_In_Paycheckage"; //Days_In_Paycheckage
    }
    
    /// <summary>
    /// Instance counterpart of SchemaDef; with no fields, every instance returns the same names.
    /// </summary>
    public class SchemaName
    {
        //	Return table or view full fisical name.
        public String TableOrViewName()
        {
            // Bare view name with no schema part.
            return "AccountBalanceWithStanding"; //AccountBalanceWithStanding
        }

        // Field
        public String FnGUID(bool includeTableName = false) //GUID
        {
            String name = "GUID"; //GUID
            // FnGUID(true) returns "AccountBalanceWithStanding.GUID"; the prefix matters whenever
            // this view is combined with another that also has a GUID column, as all the account
            // views shown do.
            if (includeTableName) { name = "AccountBalanceWithStanding." + name; } //AccountBalanceWithStanding
            return name;
        }

        // Field
        public String FnAccountNumber(bool includeTableName = false) //Account_Number
        {
            String name = "Account_Number"; //Account_Number
            if (includeTableName) { name = "AccountBalanceWithStanding." + name; } //AccountBalanceWithStanding
            return name;
        }

        // Field
        public String FnDueDate(bool includeTableName = false) //Due_Date
        {
            String name = "Due_Date"; //Due_Date
            // FnDueDate() returns "Due_Date"; FnDueDate(true) returns
            // "AccountBalanceWithStanding.Due_Date".
            if (includeTableName) { name = "AccountBalanceWithStanding." + name; } //AccountBalanceWithStanding
            return name;
        }

        // Field
        public String FnDaysPastDue(bool includeTableName = false) //Days_Past_Due
        {
            String name = "Days_Past_Due"; //Days_Past_Due
            if (includeTableName) { name = "AccountBalanceWithStanding." + name; } //AccountBalanceWithStanding
            return name;
        }

        // Field
        public String FnAccountType(bool includeTableName = false) //Account_Type
        {
            String name = "Account_Type"; //Account_Type
            if (includeTableName) { name = "AccountBalanceWithStanding." + name; } //AccountBalanceWithStanding
            return name;
        }

        // Field
        public String FnStatus(bool includeTableName = false) //Status
        {
            String name = "Status"; //Status
            if (includeTableName) { name = "AccountBalanceWithStanding." + name; } //AccountBalanceWithStanding
            return name;
        }

        // Field
        public String FnStatementBalance(bool includeTableName = false) //Statement_Balance
        {
            String name = "Statement_Balance"; //Statement_Balance
            if (includeTableName) { name = "AccountBalanceWithStanding." + name; } //AccountBalanceWithStanding
            return name;
        }

        // Field
        public String FnTotalPendingPaymentAmount(bool includeTableName = false) //Total_Pending_Payment_Amount
        {
            String name = "Total_Pending_Payment_Amount"; //Total_Pending_Payment_Amount
            // The method name drops the underscores; the returned text keeps them,
            // "Total_Pending_Payment_Amount".
            if (includeTableName) { name = "AccountBalanceWithStanding." + name; } //AccountBalanceWithStanding
            return name;
        }

        // Field
        public String FnAmountPastDue(bool includeTableName = false) //Amount_Past_Due
        {
            String name = "Amount_Past_Due"; //Amount_Past_Due
            if (includeTableName) { name = "AccountBalanceWithStanding." + name; } //AccountBalanceWithStanding
            return name;
        }

        // Field
        public String FnBalanceAfterPendingPayments(bool includeTableName = false) //Balance_After_Pending_Payments
        {
            String name = "Balance_After_Pending_Payments"; //Balance_After_Pending_Payments
            if (includeTableName) { name = "AccountBalanceWithStanding." + name; } //AccountBalanceWithStanding
            return name;
        }

        // Field
        public String FnBilledHistoryGUID(bool includeTableName = false) //BilledHistoryGUID
        {
            String name = "BilledHistoryGUID"; //BilledHistoryGUID
            // BilledHistoryGUID has no underscores, so the returned column text matches the method
            // name apart from the Fn prefix.
            if (includeTableName) { name = "AccountBalanceWithStanding." + name; } //AccountBalanceWithStanding
            return name;
        }

        // Field
        public String FnCreatedDate(bool includeTableName = false) //Created_Date
        {
            String name = "Created_Date"; //Created_Date
            if (includeTableName) { name = "AccountBalanceWithStanding." + name; } //AccountBalanceWithStanding
            return name;
        }

        // Field
        public String FnAccountStanding(bool includeTableName = false) //Account_Standing
        {
            String name = "Account_Standing"; //Account_Standing
            // FnAccountStanding(true) gives "AccountBalanceWithStanding.Account_Standing";
            // DTOBasic reads this column into a non-nullable Int32.
            if (includeTableName) { name = "AccountBalanceWithStanding." + name; } //AccountBalanceWithStanding
            return name;
        }

        // Field
        public String FnDaysInPaycheckage(bool includeTableName = false) //Days_In_Paycheckage
        {
            String name = "Days_In_Paycheckage"; //Days_In_Paycheckage
            // Last method, in the same order as SchemaDef, with Created_Date before
            // Account_Standing.
            if (includeTableName) { name = "AccountBalanceWithStanding." + name; } //AccountBalanceWithStanding
            return name;
        }
    }


    /// <summary>
    /// Serializable requires serializable fields, which holds for every property type here. The
    /// TableOrView and TableName attributes name the view for two separate attribute sets, from
    /// Unique.Utilities.DTO.Reflection and Unique.Lib.NPoco, and must agree. ExplicitColumns limits
    /// mapping to properties that carry a Column attribute, so a new property needs both Column
    /// attributes.
    /// </summary>
    [Serializable]//AccountBalanceWithStanding
    [Unique.Utilities.DTO.Reflection.TableOrView("AccountBalanceWithStanding")]//AccountBalanceWithStanding
    [Unique.Lib.NPoco.TableName("AccountBalanceWithStanding")]//AccountBalanceWithStanding
    [Unique.Lib.NPoco.ExplicitColumns]
    public class DTOBasic : IDTOBase
    {
        /// <summary>
        /// Both Column attributes hold "GUID", which must equal FdGUID and the literal in FnGUID.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("GUID")]//GUID
        [Unique.Lib.NPoco.Column("GUID")]//GUID
        public Guid? GUID {get; set;}
        [Unique.Utilities.DTO.Reflection.Column("Account_Number")]//Account_Number
        [Unique.Lib.NPoco.Column("Account_Number")]//Account_Number
        public String AccountNumber {get; set;}
        [Unique.Utilities.DTO.Reflection.Column("Due_Date")]//Due_Date
        [Unique.Lib.NPoco.Column("Due_Date")]//Due_Date
        public DateTime? DueDate {get; set;}
        /// <summary>
        /// Int64? here but Int32? for DaysInPaycheckage, so the two day counts are not directly
        /// assignable to each other.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Days_Past_Due")]//Days_Past_Due
        [Unique.Lib.NPoco.Column("Days_Past_Due")]//Days_Past_Due
        public Int64? DaysPastDue {get; set;}
        [Unique.Utilities.DTO.Reflection.Column("Account_Type")]//Account_Type
        [Unique.Lib.NPoco.Column("Account_Type")]//Account_Type
        public Byte? AccountType {get; set;}
        [Unique.Utilities.DTO.Reflection.Column("Status")]//Status
        [Unique.Lib.NPoco.Column("Status")]//Status
        public Byte? Status {get; set;}
        /// <summary>
        /// StatementBalance and the three amount properties after it are Decimal?, which keeps
        /// base-10 fractions exact.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Statement_Balance")]//Statement_Balance
        [Unique.Lib.NPoco.Column("Statement_Balance")]//Statement_Balance
        public Decimal? StatementBalance {get; set;}
        [Unique.Utilities.DTO.Reflection.Column("Total_Pending_Payment_Amount")]//Total_Pending_Payment_Amount
        [Unique.Lib.NPoco.Column("Total_Pending_Payment_Amount")]//Total_Pending_Payment_Amount
        public Decimal? TotalPendingPaymentAmount {get; set;}
        [Unique.Utilities.DTO.Reflection.Column("Amount_Past_Due")]//Amount_Past_Due
        [Unique.Lib.NPoco.Column("Amount_Past_Due")]//Amount_Past_Due
        public Decimal? AmountPastDue {get; set;}
        [Unique.Utilities.DTO.Reflection.Column("Balance_After_Pending_Payments")]//Balance_After_Pending_Payments
        [Unique.Lib.NPoco.Column("Balance_After_Pending_Payments")]//Balance_After_Pending_Payments
        public Decimal? BalanceAfterPendingPayments {get; set;}
        [Unique.Utilities.DTO.Reflection.Column("BilledHistoryGUID")]//BilledHistoryGUID
        [Unique.Lib.NPoco.Column("BilledHistoryGUID")]//BilledHistoryGUID
        public Guid? BilledHistoryGUID {get; set;}
        [Unique.Utilities.DTO.Reflection.Column("Created_Date")]//Created_Date
        [Unique.Lib.NPoco.Column("Created_Date")]//Created_Date
        public DateTime? CreatedDate {get; set;}
        /// <summary>
        /// The only non-nullable property: a new DTOBasic holds 0 here, indistinguishable from an
        /// explicit zero.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Account_Standing")]//Account_Standing
        [Unique.Lib.NPoco.Column("Account_Standing")]//Account_Standing
        public Int32 AccountStanding {get; set;}
        [Unique.Utilities.DTO.Reflection.Column("Days_In_Paycheckage")]//Days_In_Paycheckage
        [Unique.Lib.NPoco.Column("Days_In_Paycheckage")]//Days_In_Paycheckage
        public Int32? DaysInPaycheckage {get; set;}

        /// <summary>
        /// Shallow copy via MemberwiseClone. All properties are value types, nullable value types
        /// or immutable strings, so the copy can be changed without touching the original.
        /// </summary>
        public DTOBasic Copy() { return (DTOBasic)MemberwiseClone(); }
    }

    /// <summary>
    /// No members of its own; every behaviour comes from CommonQuery&lt;DTOBasic&gt;.
    /// </summary>
    public class Query : Unique.CoreBase.Root.DAOCore.DAODataCommand.CommonQuery<DTOBasic>
    {
    }
}
