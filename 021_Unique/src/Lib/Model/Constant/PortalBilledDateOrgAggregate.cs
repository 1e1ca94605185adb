/*
 * Names the PortalBilledDateOrgAggregate table and its four fields, in array order and as Field
 * constants. Bill_From_Date and From_Date are separate fields, at indices 0 and 2.
 */
using System.Web;
using Unique.Lib.Model;

namespace Unique.Lib.Model.Constant
{
    public static class PortalBilledDateOrgAggregate
    {
        public const string TableName = "PortalBilledDateOrgAggregate";

        public static readonly string[] Fields =
         {
                      "Bill_From_Date",
                             "SubscriberGUID",
                             "From_Date",
                             "To_Date"   
        };

        public static class Field
        {
            public const string Bill_From_Date = "Bill_From_Date";
            public const string SubscriberGUID = "SubscriberGUID";
            public const string From_Date = "From_Date";
            public const string To_Date = "To_Date";
        }
    }

}
