/*
 * Names the PortalCallDetail table and its ten fields, once as the ordered Fields array and once
 * as Field constants holding the same strings.
 */
using System.Web;
using Unique.Lib.Model;

namespace Unique.Lib.Model.Constant
{
    public static class PortalCallDetail
    {
        public const string TableName = "PortalCallDetail";

        /// <summary>
        /// BilledHistoryGUID is at index 0 and Duration at index 9. PortalCallDetailForManager
        /// shares the first six names in this order but inserts four more before
        /// Original_Called_Date, so from that point on the positions differ between the two arrays.
        /// </summary>
        public static readonly string[] Fields =
         {
                      "BilledHistoryGUID",
                             "State",
                             "Country",
                             "Number",
                             "Called_Number",
                             "TotalCost",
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
            public const string Original_Called_Date = "Original_Called_Date";
            public const string CalledDate = "CalledDate";
            public const string CalledTime = "CalledTime";
            public const string Duration = "Duration";
        }
    }

}
