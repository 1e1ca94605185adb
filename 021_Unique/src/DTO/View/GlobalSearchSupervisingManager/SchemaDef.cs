/*
 * Holds the GlobalSearchSupervisingManager view name and its column names as compile-time
 * constants, so mapping attributes can name them without repeating literals.
 */
namespace Unique.DTO.View.GlobalSearchSupervisingManager
{
    public class SchemaDef
    {
        public const string TableOrViewName = "GlobalSearchSupervisingManager";

        public const string FdGUID = "GUID";
        public const string FdSolrCategory = "SolrCategory";
        public const string FdSiteGUID = "SiteGUID";
        public const string FdSubscriberGUID = "SubscriberGUID";
        /// <summary>
        /// Constant names drop the underscores, but each value keeps the exact underscored column
        /// text.
        /// </summary>
        public const string FdPrimarySearchFieldSupervisingManagerName = "PrimarySearchField_Supervising_Manager_Name";
        public const string FdSecondarySearchFieldLastName = "SecondarySearchField_Last_Name";
        public const string FdSecondarySearchFieldFirstName = "SecondarySearchField_First_Name";
        public const string FdSecondarySearchFieldMiddleName = "SecondarySearchField_Middle_Name";
        
    }
}
