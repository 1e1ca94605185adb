/*
 * Names the BilledHistory table and its 25 columns as string constants whose values match their
 * identifiers. Field holds one constant per column, and Fields repeats all 25 in declaration order
 * for code that needs the full column set. The charge columns come in one-time, recurring and call
 * kinds. Each kind is split into mission-funded and non-mission-funded forms and has a separate
 * total.
 */
namespace Unique.Lib.Model.Constant
{
    public static class BilledHistory
    {
        public const string TableName = "BilledHistory";

        public static class Field
        {
            public const string GUID = "GUID";
            public const string BillingAccountGUID = "BillingAccountGUID";
            public const string Bill_From_Date = "Bill_From_Date";
            public const string Bill_To_Date = "Bill_To_Date";
            public const string Payment = "Payment";
            /// <summary>
            /// The one-time names in this table write OneTime with no underscore, as in
            /// Non_Mission_Funded_OneTime_Charge. The combined-cost tables write One_Time instead,
            /// so the strings are not interchangeable.
            /// </summary>
            public const string Non_Mission_Funded_OneTime_Charge = "Non_Mission_Funded_OneTime_Charge";
            public const string Non_Mission_Funded_Recurring_Charge = "Non_Mission_Funded_Recurring_Charge";
            public const string Non_Mission_Funded_Call_Charge = "Non_Mission_Funded_Call_Charge";
            public const string Adjustment_Charge = "Adjustment_Charge";
            public const string Billed_Date = "Billed_Date";
            public const string Fiscal_Year = "Fiscal_Year";
            public const string Completion_Time = "Completion_Time";
            public const string Due_Date = "Due_Date";
            public const string Date_Mailed = "Date_Mailed";
            public const string Date_EMailed = "Date_EMailed";
            public const string Date_Copied = "Date_Copied";
            public const string Last_Delivery_Attempt_Date = "Last_Delivery_Attempt_Date";
            public const string BillingCyclePlanGUID = "BillingCyclePlanGUID";
            public const string Previous_Balance = "Previous_Balance";
            public const string Mission_Funded_OneTime_Charge = "Mission_Funded_OneTime_Charge";
            public const string Mission_Funded_Recurring_Charge = "Mission_Funded_Recurring_Charge";
            public const string Mission_Funded_Call_Charge = "Mission_Funded_Call_Charge";
            public const string Total_OneTime_Charge = "Total_OneTime_Charge";
            public const string Total_Recurring_Charge = "Total_Recurring_Charge";
            public const string Total_Call_Charge = "Total_Call_Charge";
        }

        /// <summary>
        /// Any code that uses a position in this array rather than a name depends on this order.
        /// Inserting an entry in the middle moves every later one, so Total_Call_Charge stays at
        /// index 24 only while nothing is added before it.
        /// </summary>
        public static readonly string[] Fields =
        {
            Field.GUID,
            Field.BillingAccountGUID,
            Field.Bill_From_Date,
            Field.Bill_To_Date,
            Field.Payment,
            Field.Non_Mission_Funded_OneTime_Charge,
            Field.Non_Mission_Funded_Recurring_Charge,
            Field.Non_Mission_Funded_Call_Charge,
            Field.Adjustment_Charge,
            Field.Billed_Date,
            Field.Fiscal_Year,
            Field.Completion_Time,
            Field.Due_Date,
            Field.Date_Mailed,
            Field.Date_EMailed,
            Field.Date_Copied,
            Field.Last_Delivery_Attempt_Date,
            Field.BillingCyclePlanGUID,
            Field.Previous_Balance,
            Field.Mission_Funded_OneTime_Charge,
            Field.Mission_Funded_Recurring_Charge,
            Field.Mission_Funded_Call_Charge,
            Field.Total_OneTime_Charge,
            Field.Total_Recurring_Charge,
            Field.Total_Call_Charge,
        };
    }
}
