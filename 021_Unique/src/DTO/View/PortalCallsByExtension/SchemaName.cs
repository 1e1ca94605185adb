/*
 * Returns each PortalCallsByExtension column name from a stateless method. The name is bare, or
 * prefixed with "PortalCallsByExtension." when includeTableName is true. The literals duplicate
 * SchemaDef instead of reading it.
 */
namespace Unique.DTO.View.PortalCallsByExtension
{
    public class SchemaName
    {
        public string TableOrViewName()
        {
            return "PortalCallsByExtension";
        }
        public string FnBilledHistoryGUID(bool includeTableName = false)
        {
            var retVal = "BilledHistoryGUID";
            if (includeTableName) { retVal = "PortalCallsByExtension." + retVal; }
            return retVal;
        }
        /// <summary>
        /// FnExtension(true) yields "PortalCallsByExtension.Extension"; FnExtension() yields
        /// "Extension".
        /// </summary>
        public string FnExtension(bool includeTableName = false)
        {
            var retVal = "Extension";
            if (includeTableName) { retVal = "PortalCallsByExtension." + retVal; }
            return retVal;
        }
        public string FnCallType(bool includeTableName = false)
        {
            var retVal = "Call_Type";
            if (includeTableName) { retVal = "PortalCallsByExtension." + retVal; }
            return retVal;
        }
        /// <summary>
        /// The totals use underscored names; for example FnTotalDuration returns "Total_Duration",
        /// matching the DTO attributes.
        /// </summary>
        public string FnTotalDuration(bool includeTableName = false)
        {
            var retVal = "Total_Duration";
            if (includeTableName) { retVal = "PortalCallsByExtension." + retVal; }
            return retVal;
        }
        public string FnTotalCost(bool includeTableName = false)
        {
            var retVal = "Total_Cost";
            if (includeTableName) { retVal = "PortalCallsByExtension." + retVal; }
            return retVal;
        }
        /// <summary>
        /// Adding a column here also needs a SchemaDef constant and an attributed DTOBasic
        /// property, or the names drift apart.
        /// </summary>
        public string FnTotalCalls(bool includeTableName = false)
        {
            var retVal = "Total_Calls";
            if (includeTableName) { retVal = "PortalCallsByExtension." + retVal; }
            return retVal;
        }
    }
}
