/*
 * Holds the CallUpdateLog table name and its two field names, GUID and TransactionGUID, as an
 * array and as constants.
 */
namespace Unique.Lib.Model.Constant
{
    public static class CallUpdateLog
    {
        public const string TableName = "CallUpdateLog";

        public static readonly string[] Fields = new string[]
        {
            "GUID",
            "TransactionGUID"
        };

        public static class Field
        {
            public const string GUID = "GUID";
            public const string TransactionGUID = "TransactionGUID";
        }
    }
}
