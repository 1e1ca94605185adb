/*
 * Returns the PortalBillLastDueDate column names from stateless instance methods. Each name comes
 * back bare, or prefixed with the view name and a dot when includeTableName is true.
 */
namespace Unique.DTO.View.PortalBillLastDueDate
{
    public class SchemaName
    {
        public string TableOrViewName()
        {
            return "PortalBillLastDueDate";
        }
        public string FnBilledHistoryGUID(bool includeTableName = false)
        {
            var retVal = "BilledHistoryGUID";
            if (includeTableName) { retVal = "PortalBillLastDueDate." + retVal; }
            return retVal;
        }
        public string FnBillingAccountGUID(bool includeTableName = false)
        {
            var retVal = "BillingAccountGUID";
            if (includeTableName) { retVal = "PortalBillLastDueDate." + retVal; }
            return retVal;
        }
        /// <summary>
        /// FnLastDueDate(true) yields "PortalBillLastDueDate.Last_Due_Date". The literal repeats
        /// SchemaDef.FdLastDueDate rather than reading it, so a rename must change both.
        /// </summary>
        public string FnLastDueDate(bool includeTableName = false)
        {
            var retVal = "Last_Due_Date";
            if (includeTableName) { retVal = "PortalBillLastDueDate." + retVal; }
            return retVal;
        }
    }
}
