/*
 * Gives the GeneralTaskType table name and its GUID and General_Task_Type columns, both in the
 * ordered Fields array and as nested Field constants.
 */
namespace Unique.Lib.Model.Constant
{
    public static class GeneralTaskType
    {
        public const string TableName = "GeneralTaskType";

        public static readonly string[] Fields = {
            "GUID",
            "General_Task_Type"
        };

        public static class Field
        {
            public const string GUID = "GUID";
            public const string General_Task_Type = "General_Task_Type";
        }
    }
}
