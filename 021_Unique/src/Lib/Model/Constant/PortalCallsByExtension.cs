/*
 * Names the PortalCallsByExtension table and its six fields, as an ordered array and as Field
 * constants holding the same strings.
 */
using System.Web;
using Unique.Lib.Model;

namespace Unique.Lib.Model.Constant
{
    public static class PortalCallsByExtension
    {
        public const string TableName = "PortalCallsByExtension";

        public static readonly string[] Fields =
         {
                      "BilledHistoryGUID",
                             "Extension",
                             "Call_Type",
                             "Total_Duration",
                             "Total_Cost",
                             "Total_Calls"   
        };

        public static class Field
        {
            public const string BilledHistoryGUID = "BilledHistoryGUID";
            /// <summary>
            /// Extension at index 1 is the only field not in PortalCallsByCallType. Every later
            /// name therefore sits one position further on than it does there; for example,
            /// Total_Calls is at 5 instead of 4.
            /// </summary>
            public const string Extension = "Extension";
            public const string Call_Type = "Call_Type";
            public const string Total_Duration = "Total_Duration";
            public const string Total_Cost = "Total_Cost";
            public const string Total_Calls = "Total_Calls";
        }
    }

}
