/*
 * Constants naming the PortalCallsByExtension view and its six columns. Being const, they are
 * compiled into callers, so changes need a rebuild there.
 */
namespace Unique.DTO.View.PortalCallsByExtension
{
    public class SchemaDef
    {
        public const string TableOrViewName = "PortalCallsByExtension";
        public const string FdBilledHistoryGUID = "BilledHistoryGUID";
        public const string FdExtension = "Extension";
        public const string FdCallType = "Call_Type";
        public const string FdTotalDuration = "Total_Duration";
        public const string FdTotalCost = "Total_Cost";
        public const string FdTotalCalls = "Total_Calls";
    }
}
