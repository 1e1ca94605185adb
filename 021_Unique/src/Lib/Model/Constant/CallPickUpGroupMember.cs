/*
 * Names the CallPickUpGroupMember table and its four columns, both as an ordered array and as
 * single constants. Each row holds a CallPickUpGroupGUID, a SetButtonGUID and CPU_Options.
 */
namespace Unique.Lib.Model.Constant
{
    public static class CallPickUpGroupMember
    {
        public const string TableName = "CallPickUpGroupMember";
        public readonly static string[] Fields = new string[] {
             "GUID", "CallPickUpGroupGUID", "SetButtonGUID", "CPU_Options"
        };
        public static class Field
        {
            public const string GUID = "GUID";
            public const string CallPickUpGroupGUID = "CallPickUpGroupGUID";
            public const string SetButtonGUID = "SetButtonGUID";
            public const string CPU_Options = "CPU_Options";
        }
    }
}
