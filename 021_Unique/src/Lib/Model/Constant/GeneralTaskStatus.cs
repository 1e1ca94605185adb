/*
 * Names the GeneralTaskStatus table and its two columns, GUID and General_Task_Status, as an
 * ordered Fields array and as Field constants.
 */
namespace Unique.Lib.Model.Constant
{
    public static class GeneralTaskStatus
    {
        public const string TableName = "GeneralTaskStatus";

        public static readonly string[] Fields = {
            "GUID",
            "General_Task_Status"
        };

        public static class Field
        {
            public const string GUID = "GUID";
            public const string General_Task_Status = "General_Task_Status";
        }
    }
}
