/*
 * Names the PortalCurrentChargesTotal table and its two fields, BilledHistoryGUID and
 * Total_Charges, as an ordered array and as Field constants with the same text.
 */
using System.Web;
using Unique.Lib.Model;

namespace Unique.Lib.Model.Constant
{
    public static class PortalCurrentChargesTotal
    {
        public const string TableName = "PortalCurrentChargesTotal";

        public static readonly string[] Fields =
         {
                      "BilledHistoryGUID",
                             "Total_Charges"   
        };

        public static class Field
        {
            public const string BilledHistoryGUID = "BilledHistoryGUID";
            public const string Total_Charges = "Total_Charges";
        }
    }

}
