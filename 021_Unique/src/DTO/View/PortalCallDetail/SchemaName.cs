/*
 * Instance methods that return each PortalCallDetail column name, adding a "PortalCallDetail."
 * prefix when includeTableName is true. The class holds no state, so any instance gives the same
 * results. The literal names are repeated here rather than taken from SchemaDef.
 */
namespace Unique.DTO.View.PortalCallDetail
{
    public class SchemaName
    {
        public string TableOrViewName()
        {
            return "PortalCallDetail";
        }
        /// <summary>
        /// FnBilledHistoryGUID(true) returns "PortalCallDetail.BilledHistoryGUID". With the default
        /// false, only "BilledHistoryGUID" comes back.
        /// </summary>
        public string FnBilledHistoryGUID(bool includeTableName = false)
        {
            var retVal = "BilledHistoryGUID";
            if (includeTableName) { retVal = "PortalCallDetail." + retVal; }
            return retVal;
        }
        public string FnState(bool includeTableName = false)
        {
            var retVal = "State";
            if (includeTableName) { retVal = "PortalCallDetail." + retVal; }
            return retVal;
        }
        public string FnCountry(bool includeTableName = false)
        {
            var retVal = "Country";
            if (includeTableName) { retVal = "PortalCallDetail." + retVal; }
            return retVal;
        }
        /// <summary>
        /// Short names such as Number and State are returned exactly as written, with no quoting or
        /// brackets.
        /// </summary>
        public string FnNumber(bool includeTableName = false)
        {
            var retVal = "Number";
            if (includeTableName) { retVal = "PortalCallDetail." + retVal; }
            return retVal;
        }
        /// <summary>
        /// Returns Called_Number, not CalledNumber: the method name drops the underscore but the
        /// string keeps it.
        /// </summary>
        public string FnCalledNumber(bool includeTableName = false)
        {
            var retVal = "Called_Number";
            if (includeTableName) { retVal = "PortalCallDetail." + retVal; }
            return retVal;
        }
        public string FnTotalCost(bool includeTableName = false)
        {
            var retVal = "TotalCost";
            if (includeTableName) { retVal = "PortalCallDetail." + retVal; }
            return retVal;
        }
        public string FnOriginalCalledDate(bool includeTableName = false)
        {
            var retVal = "Original_Called_Date";
            if (includeTableName) { retVal = "PortalCallDetail." + retVal; }
            return retVal;
        }
        /// <summary>
        /// Returns CalledDate, the text column. FnOriginalCalledDate gives the typed date column
        /// Original_Called_Date.
        /// </summary>
        public string FnCalledDate(bool includeTableName = false)
        {
            var retVal = "CalledDate";
            if (includeTableName) { retVal = "PortalCallDetail." + retVal; }
            return retVal;
        }
        public string FnCalledTime(bool includeTableName = false)
        {
            var retVal = "CalledTime";
            if (includeTableName) { retVal = "PortalCallDetail." + retVal; }
            return retVal;
        }
        /// <summary>
        /// Adding a column means adding a method here, a constant in SchemaDef and an attributed
        /// property in DTOBasic, all with the same spelling.
        /// </summary>
        public string FnDuration(bool includeTableName = false)
        {
            var retVal = "Duration";
            if (includeTableName) { retVal = "PortalCallDetail." + retVal; }
            return retVal;
        }
    }
}
