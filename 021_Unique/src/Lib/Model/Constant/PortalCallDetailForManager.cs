/*
 * Names the PortalCallDetailForManager table and its 14 fields, as an ordered array and as Field
 * constants with matching text. It holds the ten PortalCallDetail fields plus BillingAccountGUID,
 * SubscriberGUID, Bill_From_Date and Bill_To_Date, placed at indices 6 to 9.
 */
using System.Web;
using Unique.Lib.Model;

namespace Unique.Lib.Model.Constant
{
    public static class PortalCallDetailForManager
    {
        public const string TableName = "PortalCallDetailForManager";

        /// <summary>
        /// Because of those four inserted fields, Original_Called_Date moves from index 6 in
        /// PortalCallDetail to 10 here, and Duration moves from 9 to 13. Code reading by position
        /// must use the array of the class it queries.
        /// </summary>
        public static readonly string[] Fields =
         {
                      "BilledHistoryGUID",
                             "State",
                             "Country",
                             "Number",
                             "Called_Number",
                             "TotalCost",
                             "BillingAccountGUID",
                             "SubscriberGUID",
                             "Bill_From_Date",
                             "Bill_To_Date",
                             "Original_Called_Date",
                             "CalledDate",
                             "CalledTime",
                             "Duration"   
        };

        public static class Field
        {
            public const string BilledHistoryGUID = "BilledHistoryGUID";
            public const string State = "State";
            public const string Country = "Country";
            public const string Number = "Number";
            public const string Called_Number = "Called_Number";
            public const string TotalCost = "TotalCost";
            public const string BillingAccountGUID = "BillingAccountGUID";
            public const string SubscriberGUID = "SubscriberGUID";
            public const string Bill_From_Date = "Bill_From_Date";
            public const string Bill_To_Date = "Bill_To_Date";
            public const string Original_Called_Date = "Original_Called_Date";
            public const string CalledDate = "CalledDate";
            public const string CalledTime = "CalledTime";
            public const string Duration = "Duration";
        }
    }

}
