/*
 * Returns the PortalCallReport column names from stateless instance methods, one per column, each
 * built the same way. It starts from the bare literal and, when includeTableName is true, prepends
 * "PortalCallReport.". The literals duplicate those in SchemaDef and the DTO attributes instead of
 * sharing them, so a column rename must be made in all three places. The view name is also
 * repeated in every method and in TableOrViewName.
 */
namespace Unique.DTO.View.PortalCallReport
{
    public class SchemaName
    {
        public string TableOrViewName()
        {
            return "PortalCallReport";
        }
        /// <summary>
        /// FnGUID() gives "GUID" and FnGUID(true) gives "PortalCallReport.GUID", the form to use
        /// when the name must be qualified by the view.
        /// </summary>
        public string FnGUID(bool includeTableName = false)
        {
            var retVal = "GUID";
            if (includeTableName) { retVal = "PortalCallReport." + retVal; }
            return retVal;
        }
        public string FnBACGUID(bool includeTableName = false)
        {
            var retVal = "BACGUID";
            if (includeTableName) { retVal = "PortalCallReport." + retVal; }
            return retVal;
        }
        /// <summary>
        /// The method names drop underscores while the returned strings keep them: FnAccountNumber
        /// returns "Account_Number" and FnCallType returns "Call_Type".
        /// </summary>
        public string FnAccountNumber(bool includeTableName = false)
        {
            var retVal = "Account_Number";
            if (includeTableName) { retVal = "PortalCallReport." + retVal; }
            return retVal;
        }
        public string FnSubscriber(bool includeTableName = false)
        {
            var retVal = "Subscriber";
            if (includeTableName) { retVal = "PortalCallReport." + retVal; }
            return retVal;
        }
        public string FnSubscriberGUID(bool includeTableName = false)
        {
            var retVal = "SubscriberGUID";
            if (includeTableName) { retVal = "PortalCallReport." + retVal; }
            return retVal;
        }
        /// <summary>
        /// FnOrgGUID returns "OrgGUID" but FnOrganizationName returns "Organization_Name"; the
        /// short and long forms are both column names in this view.
        /// </summary>
        public string FnOrgGUID(bool includeTableName = false)
        {
            var retVal = "OrgGUID";
            if (includeTableName) { retVal = "PortalCallReport." + retVal; }
            return retVal;
        }
        public string FnOrganizationName(bool includeTableName = false)
        {
            var retVal = "Organization_Name";
            if (includeTableName) { retVal = "PortalCallReport." + retVal; }
            return retVal;
        }
        public string FnSiteGUID(bool includeTableName = false)
        {
            var retVal = "SiteGUID";
            if (includeTableName) { retVal = "PortalCallReport." + retVal; }
            return retVal;
        }
        public string FnSite(bool includeTableName = false)
        {
            var retVal = "Site";
            if (includeTableName) { retVal = "PortalCallReport." + retVal; }
            return retVal;
        }
        /// <summary>
        /// Call_Date is the typed date column of this view, and FnCallDate(true) yields
        /// "PortalCallReport.Call_Date".
        /// </summary>
        public string FnCallDate(bool includeTableName = false)
        {
            var retVal = "Call_Date";
            if (includeTableName) { retVal = "PortalCallReport." + retVal; }
            return retVal;
        }
        public string FnExtension(bool includeTableName = false)
        {
            var retVal = "Extension";
            if (includeTableName) { retVal = "PortalCallReport." + retVal; }
            return retVal;
        }
        public string FnCallType(bool includeTableName = false)
        {
            var retVal = "Call_Type";
            if (includeTableName) { retVal = "PortalCallReport." + retVal; }
            return retVal;
        }
        public string FnCountry(bool includeTableName = false)
        {
            var retVal = "Country";
            if (includeTableName) { retVal = "PortalCallReport." + retVal; }
            return retVal;
        }
        /// <summary>
        /// No quoting or brackets are added, so names like State, City and Site come back exactly
        /// as written.
        /// </summary>
        public string FnState(bool includeTableName = false)
        {
            var retVal = "State";
            if (includeTableName) { retVal = "PortalCallReport." + retVal; }
            return retVal;
        }
        public string FnCity(bool includeTableName = false)
        {
            var retVal = "City";
            if (includeTableName) { retVal = "PortalCallReport." + retVal; }
            return retVal;
        }
        public string FnCalledNumber(bool includeTableName = false)
        {
            var retVal = "Called_Number";
            if (includeTableName) { retVal = "PortalCallReport." + retVal; }
            return retVal;
        }
        /// <summary>
        /// FnCost maps to "Cost", not to Total_Cost as in the aggregate views.
        /// </summary>
        public string FnCost(bool includeTableName = false)
        {
            var retVal = "Cost";
            if (includeTableName) { retVal = "PortalCallReport." + retVal; }
            return retVal;
        }
        /// <summary>
        /// The pattern of a bare literal plus an optional prefix is the same for all eighteen
        /// column methods.
        /// </summary>
        public string FnDuration(bool includeTableName = false)
        {
            var retVal = "Duration";
            if (includeTableName) { retVal = "PortalCallReport." + retVal; }
            return retVal;
        }
    }
}
