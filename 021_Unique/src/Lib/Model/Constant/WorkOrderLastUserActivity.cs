/*
 * Holds the name WorkOrderLastUserActivity and four field names, GUID, OrderGUID, UserGUID and
 * Last_Activity_Date, as Fields and as Field constants in the same order.
 */
namespace Unique.Lib.Model.Constant
{
    public static class WorkOrderLastUserActivity
    {
        public const string TableName = "WorkOrderLastUserActivity";
        public static readonly string[] Fields = new[] { "GUID", "OrderGUID", "UserGUID", "Last_Activity_Date" };

        public static class Field
        {
            public const string GUID = "GUID";
            public const string OrderGUID = "OrderGUID";
            public const string UserGUID = "UserGUID";
            public const string Last_Activity_Date = "Last_Activity_Date";
        }
    }
}
