/*
 * Holds three field names in Fields and Field, with a TableName of
 * WorkOrderLastComponentActivityDate.
 */
namespace Unique.Lib.Model.Constant
{
    public static class WorkOrderLastComponentActivity
    {
        /// <summary>
        /// This string ends in Date, which the class name lacks.
        /// </summary>
        public const string TableName = "WorkOrderLastComponentActivityDate";
        public static readonly string[] Fields = new[] { "OrderGUID", "RecordGUID", "Last_Activity" };

        public static class Field
        {
            public const string OrderGUID = "OrderGUID";
            public const string RecordGUID = "RecordGUID";
            public const string Last_Activity = "Last_Activity";
        }
    }
}
