/*
 * Describes the AccountBalanceUnofficialComplete view three ways. SchemaDef holds its name and 21
 * column names as constants. SchemaName returns the same names from methods that can prefix the
 * view name. DTOBasic is a row object whose 21 properties are each bound to one column, and Query
 * closes CommonQuery over DTOBasic with all behaviour inherited. The classes share no state; what
 * ties them is that each name is repeated as a separate literal in SchemaDef, SchemaName and the
 * attributes of the matching property, so a renamed column must be changed in all of them.
 */
namespace Unique.DTO.View.AccountBalanceUnofficialComplete
{
    using System;
    

    using Unique.CoreBase.DTO;

    /// <summary>
    /// Same constant names as the official view's SchemaDef, except that FdOpenDate and FdCloseDate
    /// stand where FdItemNumberorName and FdItemType are there, so code switching between the two
    /// views cannot rely on one column list.
    /// </summary>
    public class SchemaDef
    { 
        /// <summary>
        /// The view name is also written separately in SchemaName.TableOrViewName() and in the
        /// TableOrView and TableName attributes on DTOBasic, four copies that have to stay
        /// identical.
        /// </summary>
        public const string TableOrViewName = "AccountBalanceUnofficialComplete"; //AccountBalanceUnofficialComplete

        /// <summary>
        /// Constants keep the view's underscores, which the DTOBasic property names drop:
        /// FdStatementBalance is "Statement_Balance" and maps to the property StatementBalance.
        /// </summary>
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
        public const string FdAccountStanding = "Account_Standing"; //Account_Standing
        public const string FdDaysInPaycheckage = "Days_In_Paycheckage"; //Days_In_Paycheckage
        public const string FdCreatedDate = "Created_Date"; //Created_Date
        public const string FdSubscriberGUID = "SubscriberGUID"; //SubscriberGUID
        public const string FdSubscriberFirstName = "Subscriber_First_Name"; //Subscriber_First_Name
        public const string FdSubscriberLastName = "Subscriber_Last_Name"; //Subscriber_Last_Name
        /// <summary>
        /// Open_Date and Close_Date are read into the DateTime? properties OpenDate and CloseDate,
        /// so each can also hold null.
        /// </summary>
        public const string FdOpenDate = "Open_Date"; //Open_Date
        public const string FdCloseDate = "Close_Date"; //Close_Date
        /// <summary>
        /// FdCurrentAccountStanding and FdAccountStanding name two different columns; DTOBasic
        /// types the first as String and the second as Int32.
        /// </summary>
        public const string FdCurrentAccountStanding = "Current_Account_Standing"; //Current_Account_Standing
        public const string FdCurrentStatus = "Current_Status"; //Current_Status
    }
    
    /// <summary>
    /// The methods read no fields, so any SchemaName instance can be used and calls can come in any
    /// order; each result is built from literals alone.
    /// </summary>
    public class SchemaName
    {
        //	Return table or view full fisical name.
        public String TableOrViewName()
        {
            // Bare view name with no schema qualifier, identical to SchemaDef.TableOrViewName.
            return "AccountBalanceUnofficialComplete"; //AccountBalanceUnofficialComplete
        }

        // Field
        public String FnGUID(bool includeTableName = false) //GUID
        {
            String name = "GUID"; //GUID
            // FnGUID(true) yields "AccountBalanceUnofficialComplete.GUID". The official view has a
            // GUID column too, so only the prefixed form tells the two apart when one statement
            // reads both.
            if (includeTableName) { name = "AccountBalanceUnofficialComplete." + name; } //AccountBalanceUnofficialComplete
            return name;
        }

        // Field
        public String FnAccountNumber(bool includeTableName = false) //Account_Number
        {
            String name = "Account_Number"; //Account_Number
            if (includeTableName) { name = "AccountBalanceUnofficialComplete." + name; } //AccountBalanceUnofficialComplete
            return name;
        }

        // Field
        public String FnDueDate(bool includeTableName = false) //Due_Date
        {
            String name = "Due_Date"; //Due_Date
            if (includeTableName) { name = "AccountBalanceUnofficialComplete." + name; } //AccountBalanceUnofficialComplete
            return name;
        }

        // Field
        public String FnDaysPastDue(bool includeTableName = false) //Days_Past_Due
        {
            String name = "Days_Past_Due"; //Days_Past_Due
            // The default call FnDaysPastDue() gives "Days_Past_Due"; passing true gives
            // "AccountBalanceUnofficialComplete.Days_Past_Due".
            if (includeTableName) { name = "AccountBalanceUnofficialComplete." + name; } //AccountBalanceUnofficialComplete
            return name;
        }

        // Field
        public String FnAccountType(bool includeTableName = false) //Account_Type
        {
            String name = "Account_Type"; //Account_Type
            if (includeTableName) { name = "AccountBalanceUnofficialComplete." + name; } //AccountBalanceUnofficialComplete
            return name;
        }

        // Field
        public String FnStatus(bool includeTableName = false) //Status
        {
            String name = "Status"; //Status
            if (includeTableName) { name = "AccountBalanceUnofficialComplete." + name; } //AccountBalanceUnofficialComplete
            return name;
        }

        // Field
        public String FnStatementBalance(bool includeTableName = false) //Statement_Balance
        {
            String name = "Statement_Balance"; //Statement_Balance
            if (includeTableName) { name = "AccountBalanceUnofficialComplete." + name; } //AccountBalanceUnofficialComplete
            return name;
        }

        // Field
        public String FnTotalPendingPaymentAmount(bool includeTableName = false) //Total_Pending_Payment_Amount
        {
            String name = "Total_Pending_Payment_Amount"; //Total_Pending_Payment_Amount
            // The returned column text keeps every underscore, "Total_Pending_Payment_Amount",
            // even though the method name has none.
            if (includeTableName) { name = "AccountBalanceUnofficialComplete." + name; } //AccountBalanceUnofficialComplete
            return name;
        }

        // Field
        public String FnAmountPastDue(bool includeTableName = false) //Amount_Past_Due
        {
            String name = "Amount_Past_Due"; //Amount_Past_Due
            if (includeTableName) { name = "AccountBalanceUnofficialComplete." + name; } //AccountBalanceUnofficialComplete
            return name;
        }

        // Field
        public String FnBalanceAfterPendingPayments(bool includeTableName = false) //Balance_After_Pending_Payments
        {
            String name = "Balance_After_Pending_Payments"; //Balance_After_Pending_Payments
            if (includeTableName) { name = "AccountBalanceUnofficialComplete." + name; } //AccountBalanceUnofficialComplete
            return name;
        }

        // Field
        public String FnBilledHistoryGUID(bool includeTableName = false) //BilledHistoryGUID
        {
            String name = "BilledHistoryGUID"; //BilledHistoryGUID
            if (includeTableName) { name = "AccountBalanceUnofficialComplete." + name; } //AccountBalanceUnofficialComplete
            return name;
        }

        // Field
        public String FnAccountStanding(bool includeTableName = false) //Account_Standing
        {
            String name = "Account_Standing"; //Account_Standing
            if (includeTableName) { name = "AccountBalanceUnofficialComplete." + name; } //AccountBalanceUnofficialComplete
            return name;
        }

        // Field
        public String FnDaysInPaycheckage(bool includeTableName = false) //Days_In_Paycheckage
        {
            String name = "Days_In_Paycheckage"; //Days_In_Paycheckage
            // As with the other Fn methods, the flag only decides whether
            // "AccountBalanceUnofficialComplete." goes in front; the column part never changes.
            if (includeTableName) { name = "AccountBalanceUnofficialComplete." + name; } //AccountBalanceUnofficialComplete
            return name;
        }

        // Field
        public String FnCreatedDate(bool includeTableName = false) //Created_Date
        {
            String name = "Created_Date"; //Created_Date
            if (includeTableName) { name = "AccountBalanceUnofficialComplete." + name; } //AccountBalanceUnofficialComplete
            return name;
        }

        // Field
        public String FnSubscriberGUID(bool includeTableName = false) //SubscriberGUID
        {
            String name = "SubscriberGUID"; //SubscriberGUID
            if (includeTableName) { name = "AccountBalanceUnofficialComplete." + name; } //AccountBalanceUnofficialComplete
            return name;
        }

        // Field
        public String FnSubscriberFirstName(bool includeTableName = false) //Subscriber_First_Name
        {
            String name = "Subscriber_First_Name"; //Subscriber_First_Name
            if (includeTableName) { name = "AccountBalanceUnofficialComplete." + name; } //AccountBalanceUnofficialComplete
            return name;
        }

        // Field
        public String FnSubscriberLastName(bool includeTableName = false) //Subscriber_Last_Name
        {
            String name = "Subscriber_Last_Name"; //Subscriber_Last_Name
            if (includeTableName) { name = "AccountBalanceUnofficialComplete." + name; } //AccountBalanceUnofficialComplete
            return name;
        }

        // Field
        public String FnOpenDate(bool includeTableName = false) //Open_Date
        {
            String name = "Open_Date"; //Open_Date
            // FnOpenDate(true) gives "AccountBalanceUnofficialComplete.Open_Date"; this method and
            // FnCloseDate have no counterpart in the official view's SchemaName.
            if (includeTableName) { name = "AccountBalanceUnofficialComplete." + name; } //AccountBalanceUnofficialComplete
            return name;
        }

        // Field
        public String FnCloseDate(bool includeTableName = false) //Close_Date
        {
            String name = "Close_Date"; //Close_Date
            // FnCloseDate() returns "Close_Date", the column DTOBasic reads into CloseDate.
            if (includeTableName) { name = "AccountBalanceUnofficialComplete." + name; } //AccountBalanceUnofficialComplete
            return name;
        }

        // Field
        public String FnCurrentAccountStanding(bool includeTableName = false) //Current_Account_Standing
        {
            String name = "Current_Account_Standing"; //Current_Account_Standing
            if (includeTableName) { name = "AccountBalanceUnofficialComplete." + name; } //AccountBalanceUnofficialComplete
            return name;
        }

        // Field
        public String FnCurrentStatus(bool includeTableName = false) //Current_Status
        {
            String name = "Current_Status"; //Current_Status
            // The Fn methods follow the order of the SchemaDef constants, so the two lists can be
            // compared line by line when a column is added.
            if (includeTableName) { name = "AccountBalanceUnofficialComplete." + name; } //AccountBalanceUnofficialComplete
            return name;
        }
    }


    /// <summary>
    /// Serializable requires every field to be serializable, and all properties here are Guid?,
    /// DateTime?, Decimal?, integer types or String, so a new property must keep to such types. The
    /// TableOrView and TableName attributes name the same view for two separate attribute sets, one
    /// from Unique.Utilities.DTO.Reflection and one from Unique.Lib.NPoco, and must carry identical
    /// text. With ExplicitColumns, only properties marked with a Column attribute take part in
    /// mapping.
    /// </summary>
    [Serializable]//AccountBalanceUnofficialComplete
    [Unique.Utilities.DTO.Reflection.TableOrView("AccountBalanceUnofficialComplete")]//AccountBalanceUnofficialComplete
    [Unique.Lib.NPoco.TableName("AccountBalanceUnofficialComplete")]//AccountBalanceUnofficialComplete
    [Unique.Lib.NPoco.ExplicitColumns]
    public class DTOBasic : IDTOBase
    {
        /// <summary>
        /// Each property carries its column name twice, once per attribute set; under
        /// ExplicitColumns a property without its NPoco Column attribute would not be mapped at
        /// all.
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
        /// DaysPastDue is Int64? while DaysInPaycheckage below is Int32?, so the two day counts
        /// need a conversion before one can be assigned to the other.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Days_Past_Due")]//Days_Past_Due
        [Unique.Lib.NPoco.Column("Days_Past_Due")]//Days_Past_Due
        public Int64? DaysPastDue {get; set;}
        /// <summary>
        /// Byte? holds 0 to 255 or null; the textual Current_Status column is a separate String
        /// property further down.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Account_Type")]//Account_Type
        [Unique.Lib.NPoco.Column("Account_Type")]//Account_Type
        public Byte? AccountType {get; set;}
        [Unique.Utilities.DTO.Reflection.Column("Status")]//Status
        [Unique.Lib.NPoco.Column("Status")]//Status
        public Byte? Status {get; set;}
        /// <summary>
        /// Decimal keeps base-10 fractions exact: 0.10m + 0.20m is exactly 0.30m, which double
        /// arithmetic would not give.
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
        /// <summary>
        /// AccountStanding is the one non-nullable property here: a new DTOBasic starts with 0, and
        /// that 0 cannot be told apart from a value explicitly set to zero.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Account_Standing")]//Account_Standing
        [Unique.Lib.NPoco.Column("Account_Standing")]//Account_Standing
        public Int32 AccountStanding {get; set;}
        [Unique.Utilities.DTO.Reflection.Column("Days_In_Paycheckage")]//Days_In_Paycheckage
        [Unique.Lib.NPoco.Column("Days_In_Paycheckage")]//Days_In_Paycheckage
        public Int32? DaysInPaycheckage {get; set;}
        [Unique.Utilities.DTO.Reflection.Column("Created_Date")]//Created_Date
        [Unique.Lib.NPoco.Column("Created_Date")]//Created_Date
        public DateTime? CreatedDate {get; set;}
        [Unique.Utilities.DTO.Reflection.Column("SubscriberGUID")]//SubscriberGUID
        [Unique.Lib.NPoco.Column("SubscriberGUID")]//SubscriberGUID
        public Guid? SubscriberGUID {get; set;}
        /// <summary>
        /// String properties start as null on a new instance until something assigns them.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Subscriber_First_Name")]//Subscriber_First_Name
        [Unique.Lib.NPoco.Column("Subscriber_First_Name")]//Subscriber_First_Name
        public String SubscriberFirstName {get; set;}
        [Unique.Utilities.DTO.Reflection.Column("Subscriber_Last_Name")]//Subscriber_Last_Name
        [Unique.Lib.NPoco.Column("Subscriber_Last_Name")]//Subscriber_Last_Name
        public String SubscriberLastName {get; set;}
        [Unique.Utilities.DTO.Reflection.Column("Open_Date")]//Open_Date
        [Unique.Lib.NPoco.Column("Open_Date")]//Open_Date
        public DateTime? OpenDate {get; set;}
        [Unique.Utilities.DTO.Reflection.Column("Close_Date")]//Close_Date
        [Unique.Lib.NPoco.Column("Close_Date")]//Close_Date
        public DateTime? CloseDate {get; set;}
        /// <summary>
        /// CurrentAccountStanding is String while AccountStanding above is Int32, the same
        /// text-versus-number split as CurrentStatus and Status.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Current_Account_Standing")]//Current_Account_Standing
        [Unique.Lib.NPoco.Column("Current_Account_Standing")]//Current_Account_Standing
        public String CurrentAccountStanding {get; set;}
        [Unique.Utilities.DTO.Reflection.Column("Current_Status")]//Current_Status
        [Unique.Lib.NPoco.Column("Current_Status")]//Current_Status
        public String CurrentStatus {get; set;}

        /// <summary>
        /// MemberwiseClone makes a shallow copy. Every property here is a value type, a nullable
        /// value type or an immutable String, so setting a property on the copy never alters the
        /// original. The cast holds because MemberwiseClone returns an object of the same runtime
        /// type.
        /// </summary>
        public DTOBasic Copy() { return (DTOBasic)MemberwiseClone(); }
    }

    /// <summary>
    /// Adds no members: all query behaviour comes from CommonQuery&lt;DTOBasic&gt;, and the class
    /// only gives that closed generic a name inside this view's namespace.
    /// </summary>
    public class Query : Unique.CoreBase.Root.DAOCore.DAODataCommand.CommonQuery<DTOBasic>
    {
    }
}
