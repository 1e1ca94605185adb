/*
 * Supplies the AccountBalanceOfficialComplete view's name and the names of its 21 columns in two
 * forms: SchemaDef holds them as compile-time constants, and SchemaName returns each column name
 * either bare or prefixed with the view name and a dot. Neither class keeps any state. The
 * constants can be read without an instance, and SchemaName's methods give the same results on any
 * instance in any order. Each name is typed once in each class rather than shared, so renaming a
 * column of the view means changing both the constant and the matching method's literal.
 */
namespace Unique.DTO.View.AccountBalanceOfficialComplete
{
    using System;
    

    using Unique.CoreBase.DTO;

    /// <summary>
    /// Only constants live here, so they are reached through the type, as SchemaDef.FdDueDate. They
    /// can be used where C# demands a constant expression, such as attribute arguments or switch
    /// case labels.
    /// </summary>
    public class SchemaDef
    { 
        /// <summary>
        /// Because these are const, the compiler copies the string into every assembly that reads
        /// it, so a changed value reaches other assemblies only after they are rebuilt.
        /// </summary>
        public const string TableOrViewName = "AccountBalanceOfficialComplete"; //AccountBalanceOfficialComplete

        /// <summary>
        /// Each Fd constant holds the column name exactly as the view spells it, underscores
        /// included, while the C# identifier drops them: FdDaysPastDue is "Days_Past_Due".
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
        /// Item_Number_or_Name and Item_Type appear in this view but not in
        /// AccountBalanceUnofficialComplete, where Open_Date and Close_Date take their place, so
        /// the two views do not share one column list.
        /// </summary>
        public const string FdItemNumberorName = "Item_Number_or_Name"; //Item_Number_or_Name
        public const string FdItemType = "Item_Type"; //Item_Type
        public const string FdCurrentAccountStanding = "Current_Account_Standing"; //Current_Account_Standing
        public const string FdCurrentStatus = "Current_Status"; //Current_Status
    }
    
    /// <summary>
    /// Unlike SchemaDef, these are instance methods, so a caller creates a SchemaName first; the
    /// class has no fields, so one instance can be kept and reused for every call.
    /// </summary>
    public class SchemaName
    {
        //	Return table or view full fisical name.
        public String TableOrViewName()
        {
            // Returns the bare view name with no schema or database qualifier, the same text as
            // SchemaDef.TableOrViewName.
            return "AccountBalanceOfficialComplete"; //AccountBalanceOfficialComplete
        }

        // Field
        public String FnGUID(bool includeTableName = false) //GUID
        {
            // Each Fn method starts from the bare column name, which is what it returns when
            // includeTableName is left at its default of false.
            String name = "GUID"; //GUID
            // The prefix literal already ends in a dot, so FnGUID(true) yields
            // "AccountBalanceOfficialComplete.GUID". GUID is also a column of
            // AccountBalanceWithStanding and AccountByBuildingAndRoom, so the prefixed form is
            // what keeps it unambiguous when a statement reads more than one of these views.
            if (includeTableName) { name = "AccountBalanceOfficialComplete." + name; } //AccountBalanceOfficialComplete
            return name;
        }

        // Field
        public String FnAccountNumber(bool includeTableName = false) //Account_Number
        {
            String name = "Account_Number"; //Account_Number
            if (includeTableName) { name = "AccountBalanceOfficialComplete." + name; } //AccountBalanceOfficialComplete
            return name;
        }

        // Field
        public String FnDueDate(bool includeTableName = false) //Due_Date
        {
            String name = "Due_Date"; //Due_Date
            // FnDueDate() gives "Due_Date" and FnDueDate(true) gives
            // "AccountBalanceOfficialComplete.Due_Date"; the flag is the only input, so no other
            // result is possible.
            if (includeTableName) { name = "AccountBalanceOfficialComplete." + name; } //AccountBalanceOfficialComplete
            return name;
        }

        // Field
        public String FnDaysPastDue(bool includeTableName = false) //Days_Past_Due
        {
            String name = "Days_Past_Due"; //Days_Past_Due
            if (includeTableName) { name = "AccountBalanceOfficialComplete." + name; } //AccountBalanceOfficialComplete
            return name;
        }

        // Field
        public String FnAccountType(bool includeTableName = false) //Account_Type
        {
            String name = "Account_Type"; //Account_Type
            if (includeTableName) { name = "AccountBalanceOfficialComplete." + name; } //AccountBalanceOfficialComplete
            return name;
        }

        // Field
        public String FnStatus(bool includeTableName = false) //Status
        {
            String name = "Status"; //Status
            if (includeTableName) { name = "AccountBalanceOfficialComplete." + name; } //AccountBalanceOfficialComplete
            return name;
        }

        // Field
        public String FnStatementBalance(bool includeTableName = false) //Statement_Balance
        {
            String name = "Statement_Balance"; //Statement_Balance
            if (includeTableName) { name = "AccountBalanceOfficialComplete." + name; } //AccountBalanceOfficialComplete
            return name;
        }

        // Field
        public String FnTotalPendingPaymentAmount(bool includeTableName = false) //Total_Pending_Payment_Amount
        {
            String name = "Total_Pending_Payment_Amount"; //Total_Pending_Payment_Amount
            if (includeTableName) { name = "AccountBalanceOfficialComplete." + name; } //AccountBalanceOfficialComplete
            return name;
        }

        // Field
        public String FnAmountPastDue(bool includeTableName = false) //Amount_Past_Due
        {
            String name = "Amount_Past_Due"; //Amount_Past_Due
            if (includeTableName) { name = "AccountBalanceOfficialComplete." + name; } //AccountBalanceOfficialComplete
            return name;
        }

        // Field
        public String FnBalanceAfterPendingPayments(bool includeTableName = false) //Balance_After_Pending_Payments
        {
            String name = "Balance_After_Pending_Payments"; //Balance_After_Pending_Payments
            // With the prefix the result is
            // "AccountBalanceOfficialComplete.Balance_After_Pending_Payments"; the view name is
            // joined as written, with no quoting added around either part.
            if (includeTableName) { name = "AccountBalanceOfficialComplete." + name; } //AccountBalanceOfficialComplete
            return name;
        }

        // Field
        public String FnBilledHistoryGUID(bool includeTableName = false) //BilledHistoryGUID
        {
            String name = "BilledHistoryGUID"; //BilledHistoryGUID
            if (includeTableName) { name = "AccountBalanceOfficialComplete." + name; } //AccountBalanceOfficialComplete
            return name;
        }

        // Field
        public String FnAccountStanding(bool includeTableName = false) //Account_Standing
        {
            String name = "Account_Standing"; //Account_Standing
            if (includeTableName) { name = "AccountBalanceOfficialComplete." + name; } //AccountBalanceOfficialComplete
            return name;
        }

        // Field
        public String FnDaysInPaycheckage(bool includeTableName = false) //Days_In_Paycheckage
        {
            String name = "Days_In_Paycheckage"; //Days_In_Paycheckage
            // The method name drops the underscores of Days_In_Paycheckage but the returned text
            // keeps them, so SQL should be built from the return value, not from the method name.
            if (includeTableName) { name = "AccountBalanceOfficialComplete." + name; } //AccountBalanceOfficialComplete
            return name;
        }

        // Field
        public String FnCreatedDate(bool includeTableName = false) //Created_Date
        {
            String name = "Created_Date"; //Created_Date
            if (includeTableName) { name = "AccountBalanceOfficialComplete." + name; } //AccountBalanceOfficialComplete
            return name;
        }

        // Field
        public String FnSubscriberGUID(bool includeTableName = false) //SubscriberGUID
        {
            String name = "SubscriberGUID"; //SubscriberGUID
            if (includeTableName) { name = "AccountBalanceOfficialComplete." + name; } //AccountBalanceOfficialComplete
            return name;
        }

        // Field
        public String FnSubscriberFirstName(bool includeTableName = false) //Subscriber_First_Name
        {
            String name = "Subscriber_First_Name"; //Subscriber_First_Name
            if (includeTableName) { name = "AccountBalanceOfficialComplete." + name; } //AccountBalanceOfficialComplete
            return name;
        }

        // Field
        public String FnSubscriberLastName(bool includeTableName = false) //Subscriber_Last_Name
        {
            String name = "Subscriber_Last_Name"; //Subscriber_Last_Name
            if (includeTableName) { name = "AccountBalanceOfficialComplete." + name; } //AccountBalanceOfficialComplete
            return name;
        }

        // Field
        public String FnItemNumberorName(bool includeTableName = false) //Item_Number_or_Name
        {
            String name = "Item_Number_or_Name"; //Item_Number_or_Name
            // FnItemNumberorName(true) returns
            // "AccountBalanceOfficialComplete.Item_Number_or_Name", one of the two names this
            // SchemaName has that the unofficial view's SchemaName lacks.
            if (includeTableName) { name = "AccountBalanceOfficialComplete." + name; } //AccountBalanceOfficialComplete
            return name;
        }

        // Field
        public String FnItemType(bool includeTableName = false) //Item_Type
        {
            String name = "Item_Type"; //Item_Type
            if (includeTableName) { name = "AccountBalanceOfficialComplete." + name; } //AccountBalanceOfficialComplete
            return name;
        }

        // Field
        public String FnCurrentAccountStanding(bool includeTableName = false) //Current_Account_Standing
        {
            String name = "Current_Account_Standing"; //Current_Account_Standing
            // Current_Account_Standing and Account_Standing are separate columns; this method
            // returns only the former, and FnAccountStanding the latter.
            if (includeTableName) { name = "AccountBalanceOfficialComplete." + name; } //AccountBalanceOfficialComplete
            return name;
        }

        // Field
        public String FnCurrentStatus(bool includeTableName = false) //Current_Status
        {
            String name = "Current_Status"; //Current_Status
            // The Fn methods follow the same order as the SchemaDef constants, so the two lists
            // can be compared line by line to confirm they still match column for column.
            if (includeTableName) { name = "AccountBalanceOfficialComplete." + name; } //AccountBalanceOfficialComplete
            return name;
        }
    }
}
