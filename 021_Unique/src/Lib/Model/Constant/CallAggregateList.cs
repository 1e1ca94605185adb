/*
 * Names the CallAggregateList columns, both as an ordered array and as single constants. Unlike
 * the other tables here, it has no GUID column: it holds only Call_Type and three totals.
 */
namespace Unique.Lib.Model.Constant
{
    public static class CallAggregateList
    {
        public const string TableName = "CallAggregateList";
        public readonly static string[] Fields = new string[] {
             "Call_Type", "Total_Calls", "Total_Cost", "Total_Duration"
        };
        public static class Field
        {
            public const string Call_Type = "Call_Type";
            public const string Total_Calls = "Total_Calls";
            public const string Total_Cost = "Total_Cost";
            public const string Total_Duration = "Total_Duration";
        }
    }
}
