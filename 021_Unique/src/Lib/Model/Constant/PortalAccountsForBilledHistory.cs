/*
 * Names the PortalAccountsForBilledHistory table and its five fields. It has no GUID field of its
 * own, and BilledHistoryGUID comes first in Fields.
 */
using System.Web;
using Unique.Lib.Model;

namespace Unique.Lib.Model.Constant
{
    public static class PortalAccountsForBilledHistory
    {
        public const string TableName = "PortalAccountsForBilledHistory";

        public static readonly string[] Fields =
         {
                      "BilledHistoryGUID",
                             "AccountNumber",
                             "SubscriberGUID",
                             "Bill_From_Date",
                             "Bill_To_Date"   
        };

        public static class Field
        {
            public const string BilledHistoryGUID = "BilledHistoryGUID";
            /// <summary>
            /// Spelled AccountNumber without an underscore, unlike Account_Number in other classes
            /// of this namespace. A lookup with the other spelling will not match.
            /// </summary>
            public const string AccountNumber = "AccountNumber";
            public const string SubscriberGUID = "SubscriberGUID";
            public const string Bill_From_Date = "Bill_From_Date";
            public const string Bill_To_Date = "Bill_To_Date";
        }
    }

}
