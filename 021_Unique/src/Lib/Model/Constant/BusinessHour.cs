/*
 * Names the BusinessHours table and its four columns, GUID, Day, OpenTime and CloseTime, both as
 * an ordered array and as single constants. The table name is plural, while the class name is
 * singular.
 */
namespace Unique.Lib.Model.Constant
{
    public static class BusinessHour
    {
        public const string TableName = "BusinessHours";
        public readonly static string[] Fields = new string[] {
             "GUID", "Day", "OpenTime", "CloseTime"
        };
        public static class Field
        {
            public const string GUID = "GUID";
            public const string Day = "Day";
            public const string OpenTime = "OpenTime";
            public const string CloseTime = "CloseTime";
        }
    }
}
