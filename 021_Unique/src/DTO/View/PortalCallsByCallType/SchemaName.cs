/*
 * Stateless methods that return each PortalCallsByCallType column name, prefixed with
 * "PortalCallsByCallType." when includeTableName is true. The strings repeat SchemaDef's values
 * and must be kept in step with them.
 */
namespace Unique.DTO.View.PortalCallsByCallType
{
    public class SchemaName
    {
        public string TableOrViewName()
        {
            return "PortalCallsByCallType";
        }
        public string FnBilledHistoryGUID(bool includeTableName = false)
        {
            var retVal = "BilledHistoryGUID";
            if (includeTableName) { retVal = "PortalCallsByCallType." + retVal; }
            return retVal;
        }
        public string FnCallType(bool includeTableName = false)
        {
            var retVal = "Call_Type";
            if (includeTableName) { retVal = "PortalCallsByCallType." + retVal; }
            return retVal;
        }
        public string FnTotalDuration(bool includeTableName = false)
        {
            var retVal = "Total_Duration";
            if (includeTableName) { retVal = "PortalCallsByCallType." + retVal; }
            return retVal;
        }
        /// <summary>
        /// FnTotalCost() returns "Total_Cost", with an underscore, unlike the "TotalCost" column of
        /// PortalCallDetail. FnTotalCost(true) gives "PortalCallsByCallType.Total_Cost".
        /// </summary>
        public string FnTotalCost(bool includeTableName = false)
        {
            var retVal = "Total_Cost";
            if (includeTableName) { retVal = "PortalCallsByCallType." + retVal; }
            return retVal;
        }
        /// <summary>
        /// Total_Calls is returned unquoted, like every other name here.
        /// </summary>
        public string FnTotalCalls(bool includeTableName = false)
        {
            var retVal = "Total_Calls";
            if (includeTableName) { retVal = "PortalCallsByCallType." + retVal; }
            return retVal;
        }
    }
}
