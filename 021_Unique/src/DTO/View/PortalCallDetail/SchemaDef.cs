/*
 * Column names of the PortalCallDetail view as constants. They must match the strings in the DTO's
 * column attributes. Since const values are inlined into callers, changing one needs those callers
 * recompiled.
 */
namespace Unique.DTO.View.PortalCallDetail
{
    public class SchemaDef
    {
        public const string TableOrViewName = "PortalCallDetail";
        public const string FdBilledHistoryGUID = "BilledHistoryGUID";
        public const string FdState = "State";
        public const string FdCountry = "Country";
        public const string FdNumber = "Number";
        public const string FdCalledNumber = "Called_Number";
        public const string FdTotalCost = "TotalCost";
        public const string FdOriginalCalledDate = "Original_Called_Date";
        public const string FdCalledDate = "CalledDate";
        public const string FdCalledTime = "CalledTime";
        public const string FdDuration = "Duration";
    }
}
