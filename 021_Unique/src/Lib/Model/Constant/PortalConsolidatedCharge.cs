/*
 * Names the consolidated charges table and its 17 fields, once as the ordered Fields array and
 * once as Field constants carrying identical strings. The list combines identifier fields (GUID,
 * SubscriberGUID, TCOGuid, BillingAccountGUID) with Account_Number and Is_Certified, the bill
 * period and due date, and a set of Total_ charge and balance fields.
 */
using System.Web;
using Unique.Lib.Model;

namespace Unique.Lib.Model.Constant
{
    public static class PortalConsolidatedCharge
    {
        /// <summary>
        /// The table string is plural, PortalConsolidatedCharges, though the class name is
        /// singular. Use this constant instead of deriving the name from the class.
        /// </summary>
        public const string TableName = "PortalConsolidatedCharges";

        /// <summary>
        /// Due_Date is at index 8, and the charge and balance fields run from Total_Charges at
        /// index 9 to Total_Adjustment_Charge at index 16.
        /// </summary>
        public static readonly string[] Fields =
         {
                      "GUID",
                             "SubscriberGUID",
                             "TCOGuid",
                             "Account_Number",
                             "Is_Certified",
                             "BillingAccountGUID",
                             "Bill_From_Date",
                             "Bill_To_Date",
                             "Due_Date",
                             "Total_Charges",
                             "Statement_Balance",
                             "Total_Payment",
                             "Previous_Balance",
                             "Total_OneTime_Charge",
                             "Total_Recurring_Charge",
                             "Total_Call_Charge",
                             "Total_Adjustment_Charge"   
        };

        public static class Field
        {
            public const string GUID = "GUID";
            public const string SubscriberGUID = "SubscriberGUID";
            /// <summary>
            /// TCOGuid keeps the same lowercase "uid" spelling used in PortalConsolidatedBillDate.
            /// </summary>
            public const string TCOGuid = "TCOGuid";
            public const string Account_Number = "Account_Number";
            public const string Is_Certified = "Is_Certified";
            public const string BillingAccountGUID = "BillingAccountGUID";
            public const string Bill_From_Date = "Bill_From_Date";
            public const string Bill_To_Date = "Bill_To_Date";
            public const string Due_Date = "Due_Date";
            public const string Total_Charges = "Total_Charges";
            public const string Statement_Balance = "Statement_Balance";
            public const string Total_Payment = "Total_Payment";
            public const string Previous_Balance = "Previous_Balance";
            public const string Total_OneTime_Charge = "Total_OneTime_Charge";
            public const string Total_Recurring_Charge = "Total_Recurring_Charge";
            public const string Total_Call_Charge = "Total_Call_Charge";
            public const string Total_Adjustment_Charge = "Total_Adjustment_Charge";
        }
    }

}
