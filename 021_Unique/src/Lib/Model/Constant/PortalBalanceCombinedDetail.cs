/*
 * Names the PortalBalanceCombinedDetail table and its 30 fields, as an ordered array and as Field
 * constants holding the same strings. The first 26 names, from GUID to Statement_Balance, are the
 * same strings in the same order as in PortalBalanceCombined, so any position below 26 points to
 * the same field name in both arrays. Account_Number, Account_Type, Is_Certified and Site follow
 * them. Nothing shares code between the two classes, and each repeats its list in full.
 */
using System.Web;
using Unique.Lib.Model;

namespace Unique.Lib.Model.Constant
{
    public static class PortalBalanceCombinedDetail
    {
        public const string TableName = "PortalBalanceCombinedDetail";

        /// <summary>
        /// Account_Number is at index 26, Account_Type at 27, Is_Certified at 28 and Site at 29.
        /// Fields.Length is therefore 30, four more than PortalBalanceCombined.Fields.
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
                             "Statement_Balance",
                             "Account_Number",
			                 "Account_Type",
			                 "Is_Certified",
			                 "Site" 
        };

        public static class Field
        {
            /// <summary>
            /// Each constant is a const, copied into calling assemblies when they are compiled, so
            /// a changed value reaches other assemblies only after they are rebuilt. The Fields
            /// array, being static readonly, is read at run time instead.
            /// </summary>
            public const string GUID = "GUID";
            public const string BillingAccountGUID = "BillingAccountGUID";
            public const string Bill_From_Date = "Bill_From_Date";
            public const string Bill_To_Date = "Bill_To_Date";
            public const string Payment = "Payment";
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
            public const string Statement_Balance = "Statement_Balance";
            /// <summary>
            /// Account_Number here has an underscore, while PortalAccountsForBilledHistory uses
            /// AccountNumber. The two names are different strings, so code must use the constant of
            /// the class it is working with.
            /// </summary>
            public const string Account_Number = "Account_Number";
            public const string Account_Type = "Account_Type";
            public const string Is_Certified = "Is_Certified";
            public const string Site = "Site";
        }
    }

}
