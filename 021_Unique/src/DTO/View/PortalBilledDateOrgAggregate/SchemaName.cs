/*
 * Stateless accessors that return each PortalBilledDateOrgAggregate column name. The name is bare
 * by default, or prefixed with "PortalBilledDateOrgAggregate." when includeTableName is true. The
 * literals duplicate SchemaDef rather than reading it.
 */
namespace Unique.DTO.View.PortalBilledDateOrgAggregate
{
    public class SchemaName
    {
        public string TableOrViewName()
        {
            return "PortalBilledDateOrgAggregate";
        }
        /// <summary>
        /// FnBillFromDate() gives "Bill_From_Date" and FnBillFromDate(true) gives
        /// "PortalBilledDateOrgAggregate.Bill_From_Date". Neither form is quoted or bracketed.
        /// </summary>
        public string FnBillFromDate(bool includeTableName = false)
        {
            var retVal = "Bill_From_Date";
            if (includeTableName) { retVal = "PortalBilledDateOrgAggregate." + retVal; }
            return retVal;
        }
        public string FnSubscriberGUID(bool includeTableName = false)
        {
            var retVal = "SubscriberGUID";
            if (includeTableName) { retVal = "PortalBilledDateOrgAggregate." + retVal; }
            return retVal;
        }
        /// <summary>
        /// From_Date and Bill_From_Date are separate columns, so pick the method that names the one
        /// intended.
        /// </summary>
        public string FnFromDate(bool includeTableName = false)
        {
            var retVal = "From_Date";
            if (includeTableName) { retVal = "PortalBilledDateOrgAggregate." + retVal; }
            return retVal;
        }
        public string FnToDate(bool includeTableName = false)
        {
            var retVal = "To_Date";
            if (includeTableName) { retVal = "PortalBilledDateOrgAggregate." + retVal; }
            return retVal;
        }
    }
}
