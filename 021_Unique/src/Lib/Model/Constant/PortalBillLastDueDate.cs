/*
 * Names the PortalBillLastDueDate table and its three fields, BilledHistoryGUID,
 * BillingAccountGUID and Last_Due_Date, both in array order and as Field constants with identical
 * text.
 */
using System.Web;
using Unique.Lib.Model;

namespace Unique.Lib.Model.Constant
{
    public static class PortalBillLastDueDate
    {
        public const string TableName = "PortalBillLastDueDate";

        public static readonly string[] Fields =
         {
                      "BilledHistoryGUID",
                             "BillingAccountGUID",
                             "Last_Due_Date"   
        };

        public static class Field
        {
            public const string BilledHistoryGUID = "BilledHistoryGUID";
            public const string BillingAccountGUID = "BillingAccountGUID";
            public const string Last_Due_Date = "Last_Due_Date";
        }
    }

}
