/*
 * Holds the name WorkOrderLastActivity and its two field names, both in Fields and in Field.
 */
namespace Unique.Lib.Model.Constant
{
    public static class WorkOrderLastActivity
    {
        public const string TableName = "WorkOrderLastActivity";
        public static readonly string[] Fields = new[] { "orderGUID", "Last_Activity_Date" };

        public static class Field
        {
            /// <summary>
            /// Starts lower-case, unlike OrderGUID in the sibling classes.
            /// </summary>
            public const string orderGUID = "orderGUID";
            public const string Last_Activity_Date = "Last_Activity_Date";
        }
    }
}
