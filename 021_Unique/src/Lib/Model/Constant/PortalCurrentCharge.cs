/*
 * Names the current charges table and its four fields, BilledHistoryGUID and three Total_ charge
 * fields, as an ordered array and as Field constants.
 */
using System.Web;
using Unique.Lib.Model;

namespace Unique.Lib.Model.Constant
{
    public static class PortalCurrentCharge
    {
        /// <summary>
        /// The string PortalCurrentCharges is plural while the class name is singular, so callers
        /// need this constant for the name.
        /// </summary>
        public const string TableName = "PortalCurrentCharges";

        public static readonly string[] Fields =
         {
                      "BilledHistoryGUID",
                             "Total_OneTime_Charge",
                             "Total_Recurring_Charge",
                             "Total_Call_Charge"   
        };

        public static class Field
        {
            public const string BilledHistoryGUID = "BilledHistoryGUID";
            public const string Total_OneTime_Charge = "Total_OneTime_Charge";
            public const string Total_Recurring_Charge = "Total_Recurring_Charge";
            public const string Total_Call_Charge = "Total_Call_Charge";
        }
    }

}
