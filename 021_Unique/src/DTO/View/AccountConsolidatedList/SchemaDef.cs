/*
 * Names the AccountConsolidatedList view and its fourteen columns as string constants, so query
 * code can refer to each column without repeating the literal.
 */
namespace Unique.DTO.View.AccountConsolidatedList
{
    public class SchemaDef
    {
        /// <summary>
        /// These are const, so their values are copied into calling code at build time; a renamed
        /// value only reaches other assemblies after they are rebuilt.
        /// </summary>
        public const string TableOrViewName = "AccountConsolidatedList";
        public const string FdGUID = "GUID";
        public const string FdAccountNumber = "Account_Number";
        public const string FdSubscriber = "Subscriber";
        public const string FdSubscriberGUID = "SubscriberGUID";
        public const string FdTCOGuid = "TCOGuid";
        public const string FdOrganizationLevel = "Organization_Level";
        public const string FdOrganizationName = "Organization_Name";
        public const string FdSite = "Site";
        public const string FdOrgGUID = "OrgGUID";
        public const string FdSiteGUID = "SiteGUID";
        public const string FdAccountType = "Account_Type";
        public const string FdMissionFunded = "Mission_Funded";
        public const string FdCategoryGUID = "CategoryGUID";
        public const string FdPrecedence = "Precedence";
    }
}
