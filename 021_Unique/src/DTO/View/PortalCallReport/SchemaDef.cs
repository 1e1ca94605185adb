/*
 * Constants naming the PortalCallReport view and its eighteen columns, spelled exactly as in the
 * DTO's attributes; for example FdCallDate is "Call_Date" and FdOrganizationName is
 * "Organization_Name". Because they are const, callers embed the values at compile time, so a
 * changed name reaches them only after they are rebuilt.
 */
namespace Unique.DTO.View.PortalCallReport
{
    public class SchemaDef
    {
        public const string TableOrViewName = "PortalCallReport";
        public const string FdGUID = "GUID";
        public const string FdBACGUID = "BACGUID";
        public const string FdAccountNumber = "Account_Number";
        public const string FdSubscriber = "Subscriber";
        public const string FdSubscriberGUID = "SubscriberGUID";
        public const string FdOrgGUID = "OrgGUID";
        public const string FdOrganizationName = "Organization_Name";
        public const string FdSiteGUID = "SiteGUID";
        public const string FdSite = "Site";
        public const string FdCallDate = "Call_Date";
        public const string FdExtension = "Extension";
        public const string FdCallType = "Call_Type";
        public const string FdCountry = "Country";
        public const string FdState = "State";
        public const string FdCity = "City";
        public const string FdCalledNumber = "Called_Number";
        public const string FdCost = "Cost";
        public const string FdDuration = "Duration";
    }
}
