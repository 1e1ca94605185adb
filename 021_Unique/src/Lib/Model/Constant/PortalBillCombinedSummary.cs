/*
 * Names the PortalBillCombinedSummary table and its 19 fields, as an ordered array and as Field
 * constants with matching text. There is no GUID field. Bill_From_Date and Bill_To_Date lead the
 * list, followed by the Total_Bills_ counts and Account_Type. The charge fields come next, grouped
 * as a _Charges field for each funding kind followed by its one-time, recurring and call fields.
 */
using System.Web;
using Unique.Lib.Model;

namespace Unique.Lib.Model.Constant
{
    public static class PortalBillCombinedSummary
    {
        public const string TableName = "PortalBillCombinedSummary";

        /// <summary>
        /// Non_Mission_Funded_Charges is at index 5, with its one-time, recurring and call fields
        /// at 6 to 8. Mission_Funded_Charges is at 9, with its three at 10 to 12. Total_Charges at
        /// 15 is followed by the three Total_ charge fields at 16 to 18.
        /// </summary>
        public static readonly string[] Fields =
         {
                      "Bill_From_Date",
                             "Bill_To_Date",
                             "Total_Bills_Sent",
                             "Total_Bills_Certified",
                             "Account_Type",
                             "Non_Mission_Funded_Charges",
                             "Non_Mission_Funded_OneTime_Charge",
                             "Non_Mission_Funded_Recurring_Charge",
                             "Non_Mission_Funded_Call_Charge",
                             "Mission_Funded_Charges",
                             "Mission_Funded_OneTime_Charge",
                             "Mission_Funded_Recurring_Charge",
                             "Mission_Funded_Call_Charge",
                             "Total_Payment",
                             "Total_Adjustment_Charge",
                             "Total_Charges",
                             "Total_OneTime_Charge",
                             "Total_Recurring_Charge",
                             "Total_Call_Charge"   
        };

        public static class Field
        {
            public const string Bill_From_Date = "Bill_From_Date";
            public const string Bill_To_Date = "Bill_To_Date";
            public const string Total_Bills_Sent = "Total_Bills_Sent";
            public const string Total_Bills_Certified = "Total_Bills_Certified";
            public const string Account_Type = "Account_Type";
            public const string Non_Mission_Funded_Charges = "Non_Mission_Funded_Charges";
            public const string Non_Mission_Funded_OneTime_Charge = "Non_Mission_Funded_OneTime_Charge";
            public const string Non_Mission_Funded_Recurring_Charge = "Non_Mission_Funded_Recurring_Charge";
            public const string Non_Mission_Funded_Call_Charge = "Non_Mission_Funded_Call_Charge";
            public const string Mission_Funded_Charges = "Mission_Funded_Charges";
            public const string Mission_Funded_OneTime_Charge = "Mission_Funded_OneTime_Charge";
            public const string Mission_Funded_Recurring_Charge = "Mission_Funded_Recurring_Charge";
            public const string Mission_Funded_Call_Charge = "Mission_Funded_Call_Charge";
            /// <summary>
            /// These are named Total_Payment and Total_Adjustment_Charge here, where the balance
            /// classes use Payment and Adjustment_Charge. They are different strings and are not
            /// interchangeable.
            /// </summary>
            public const string Total_Payment = "Total_Payment";
            public const string Total_Adjustment_Charge = "Total_Adjustment_Charge";
            public const string Total_Charges = "Total_Charges";
            public const string Total_OneTime_Charge = "Total_OneTime_Charge";
            public const string Total_Recurring_Charge = "Total_Recurring_Charge";
            public const string Total_Call_Charge = "Total_Call_Charge";
        }
    }

}
