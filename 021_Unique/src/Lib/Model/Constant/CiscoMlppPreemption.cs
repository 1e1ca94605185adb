/*
 * Holds the table name and three field names (GUID, SwitchGUID, MLPP_Preemption), given both as
 * the ordered Fields array and as Field constants.
 */
namespace Unique.Lib.Model.Constant
{
    public static class CiscoMlppPreemption
    {
        public const string TableName = "CiscoMlppPreemption";
        public static readonly string[] Fields = new string[] { "GUID", "SwitchGUID", "MLPP_Preemption" };
        public static class Field
        {
            public const string GUID = "GUID";
            public const string SwitchGUID = "SwitchGUID";
            public const string MLPP_Preemption = "MLPP_Preemption";
        }
    }
}
