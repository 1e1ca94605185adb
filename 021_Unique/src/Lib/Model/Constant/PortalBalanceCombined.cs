/*
 * Names the PortalBalanceCombined table and its 26 fields, once as the ordered Fields array and
 * once as constants in the nested Field class. Each constant's value equals its identifier, and
 * the array lists the same strings in the same order, so either form yields the same name for a
 * given field. The charge fields come in two parallel sets, Mission_Funded and Non_Mission_Funded,
 * each split into one-time, recurring and call charges. Total_ fields for the same three kinds sit
 * beside them.
 */
using System.Web;
using Unique.Lib.Model;

namespace Unique.Lib.Model.Constant
{
    public static class PortalBalanceCombined
    {
        public const string TableName = "PortalBalanceCombined";

        /// <summary>
        /// The order runs from GUID at index 0 to Statement_Balance at index 25.
        /// PortalBalanceCombinedDetail repeats these 26 names in this order before adding its own,
        /// but a change made here is not carried over to it.
        /// </summary>
        public static readonly string[] Fields =
         {
                      "GUID",
                             "BillingAccountGUID",
                             "Bill_From_Date",
                             "Bill_To_Date",
                             "Payment",
                             "Non_Mission_Funded_OneTime_Charge",
                             "Non_Mission_Funded_Recurring_Charge",
                             "Non_Mission_Funded_Call_Charge",
                             "Adjustment_Charge",
                             "Billed_Date",
                             "Fiscal_Year",
                             "Completion_Time",
                             "Due_Date",
                             "Date_Mailed",
                             "Date_EMailed",
                             "Date_Copied",
                             "Last_Delivery_Attempt_Date",
                             "BillingCyclePlanGUID",
                             "Previous_Balance",
                             "Mission_Funded_OneTime_Charge",
                             "Mission_Funded_Recurring_Charge",
                             "Mission_Funded_Call_Charge",
                             "Total_OneTime_Charge",
                             "Total_Recurring_Charge",
                             "Total_Call_Charge",
                             "Statement_Balance"   
        };

        public static class Field
        {
            public const string GUID = "GUID";
            public const string BillingAccountGUID = "BillingAccountGUID";
            public const string Bill_From_Date = "Bill_From_Date";
            public const string Bill_To_Date = "Bill_To_Date";
            public const string Payment = "Payment";
            /// <summary>
            /// The Non_Mission_Funded charges sit at indices 5 to 7 and the Mission_Funded ones at
            /// 19 to 21, with the Total_ charges following at 22 to 24. The two sets are therefore
            /// not adjacent in Fields.
            /// </summary>
            public const string Non_Mission_Funded_OneTime_Charge = "Non_Mission_Funded_OneTime_Charge";
            public const string Non_Mission_Funded_Recurring_Charge = "Non_Mission_Funded_Recurring_Charge";
            public const string Non_Mission_Funded_Call_Charge = "Non_Mission_Funded_Call_Charge";
            public const string Adjustment_Charge = "Adjustment_Charge";
            public const string Billed_Date = "Billed_Date";
            public const string Fiscal_Year = "Fiscal_Year";
            public const string Completion_Time = "Completion_Time";
            public const string Due_Date = "Due_Date";
            /// <summary>
            /// Date_Mailed, Date_EMailed, Date_Copied and Last_Delivery_Attempt_Date are four
            /// separate date fields, at indices 13 to 16.
            /// </summary>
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
            public const string Statement_Balance = "Statement_Balance";
        }
    }

}
