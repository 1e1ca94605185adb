/*
 * Names the CallRecordLastCall table and its two fields, Directory_Number and Last_Call, as an
 * array and as constants.
 */
namespace Unique.Lib.Model.Constant
{
    public static class CallRecordLastCall
    {
        public const string TableName = "CallRecordLastCall";

        public static readonly string[] Fields = new string[]
        {
            "Directory_Number",
            "Last_Call"
        };

        public static class Field
        {
            public const string Directory_Number = "Directory_Number";
            public const string Last_Call = "Last_Call";
        }
    }
}
