/*
 * Constants for the PortalCallsByCallType view name and its five columns, with the totals spelled
 * with underscores such as Total_Calls.
 */
namespace Unique.DTO.View.PortalCallsByCallType
{
    public class SchemaDef
    {
        public const string TableOrViewName = "PortalCallsByCallType";
        public const string FdBilledHistoryGUID = "BilledHistoryGUID";
        public const string FdCallType = "Call_Type";
        public const string FdTotalDuration = "Total_Duration";
        public const string FdTotalCost = "Total_Cost";
        public const string FdTotalCalls = "Total_Calls";
    }
}
