/*
 * Names the PortalCallsByCallType table and its five fields, starting with BilledHistoryGUID, as
 * an ordered array and as Field constants.
 */
using System.Web;
using Unique.Lib.Model;

namespace Unique.Lib.Model.Constant
{
    public static class PortalCallsByCallType
    {
        public const string TableName = "PortalCallsByCallType";

        public static readonly string[] Fields =
         {
                      "BilledHistoryGUID",
                             "Call_Type",
                             "Total_Duration",
                             "Total_Cost",
                             "Total_Calls"   
        };

        public static class Field
        {
            public const string BilledHistoryGUID = "BilledHistoryGUID";
            public const string Call_Type = "Call_Type";
            /// <summary>
            /// Total_Duration, Total_Cost and Total_Calls occupy indices 2 to 4. They are the same
            /// strings used in the by-extension and manager classes.
            /// </summary>
            public const string Total_Duration = "Total_Duration";
            public const string Total_Cost = "Total_Cost";
            public const string Total_Calls = "Total_Calls";
        }
    }

}
