/*
 * Names the PortalCallTypesForManager table and its nine fields, as an ordered array and as Field
 * constants with identical text.
 */
using System.Web;
using Unique.Lib.Model;

namespace Unique.Lib.Model.Constant
{
    public static class PortalCallTypesForManager
    {
        public const string TableName = "PortalCallTypesForManager";

        /// <summary>
        /// The last five names, BilledHistoryGUID through Total_Calls at indices 4 to 8, match
        /// PortalCallsByCallType.Fields in the same order. They follow BillingAccountGUID,
        /// SubscriberGUID, Bill_From_Date and Bill_To_Date.
        /// </summary>
        public static readonly string[] Fields =
         {
                      "BillingAccountGUID",
                             "SubscriberGUID",
                             "Bill_From_Date",
                             "Bill_To_Date",
                             "BilledHistoryGUID",
                             "Call_Type",
                             "Total_Duration",
                             "Total_Cost",
                             "Total_Calls"   
        };

        public static class Field
        {
            public const string BillingAccountGUID = "BillingAccountGUID";
            public const string SubscriberGUID = "SubscriberGUID";
            public const string Bill_From_Date = "Bill_From_Date";
            public const string Bill_To_Date = "Bill_To_Date";
            public const string BilledHistoryGUID = "BilledHistoryGUID";
            public const string Call_Type = "Call_Type";
            public const string Total_Duration = "Total_Duration";
            public const string Total_Cost = "Total_Cost";
            public const string Total_Calls = "Total_Calls";
        }
    }

}
