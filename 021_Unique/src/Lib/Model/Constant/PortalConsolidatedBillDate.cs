/*
 * Names the PortalConsolidatedBillDate table and its seven fields, as an ordered array and as
 * Field constants with the same text.
 */
using System.Web;
using Unique.Lib.Model;

namespace Unique.Lib.Model.Constant
{
    public static class PortalConsolidatedBillDate
    {
        public const string TableName = "PortalConsolidatedBillDate";

        public static readonly string[] Fields =
         {
                      "SubscriberGUID",
                             "TCOGuid",
                             "BilledHistoryGUID",
                             "BillingAccountGUID",
                             "Bill_From_Date",
                             "Bill_To_Date",
                             "BillingPeriod"   
        };

        public static class Field
        {
            public const string SubscriberGUID = "SubscriberGUID";
            /// <summary>
            /// TCOGuid is spelled with lowercase "uid", unlike the GUID suffix on the other
            /// identifier fields. A case-sensitive comparison against TCOGUID fails.
            /// </summary>
            public const string TCOGuid = "TCOGuid";
            public const string BilledHistoryGUID = "BilledHistoryGUID";
            public const string BillingAccountGUID = "BillingAccountGUID";
            public const string Bill_From_Date = "Bill_From_Date";
            public const string Bill_To_Date = "Bill_To_Date";
            /// <summary>
            /// BillingPeriod is a separate field from Bill_From_Date and Bill_To_Date, and nothing
            /// here computes it from them.
            /// </summary>
            public const string BillingPeriod = "BillingPeriod";
        }
    }

}
