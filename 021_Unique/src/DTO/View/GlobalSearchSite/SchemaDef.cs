/*
 * Holds the GlobalSearchSite view name and its column names as compile-time constants, spelled
 * exactly as in the DTOBasic attributes.
 */
namespace Unique.DTO.View.GlobalSearchSite
{
    public class SchemaDef
    {
        public const string TableOrViewName = "GlobalSearchSite";

        public const string FdGUID = "GUID";

        public const string FdSolrCategory = "SolrCategory";

        public const string FdSiteGUID = "SiteGUID";

        /// <summary>
        /// The constant name drops the underscore that the column string keeps.
        /// </summary>
        public const string FdPrimarySearchFieldSite = "PrimarySearchField_Site";

        public const string FdSecondarySearchFieldSiteDescription = "SecondarySearchField_Site_Description";

    }
}
