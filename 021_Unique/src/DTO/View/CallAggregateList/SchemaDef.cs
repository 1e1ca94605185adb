/*
 * Names the CallAggregateList view and its four columns as const strings, used by DTOBasic and
 * SchemaName.
 */
using System.Data.SqlTypes;


namespace Unique.DTO.View.CallAggregateList
{
    public class SchemaDef
    {
        public const string TableOrViewName = "CallAggregateList";

        public const string FdCallType = "Call_Type";
        public const string FdTotalCalls = "Total_Calls";
        public const string FdTotalCost = "Total_Cost";
        public const string FdTotalDuration = "Total_Duration";
    }
}
