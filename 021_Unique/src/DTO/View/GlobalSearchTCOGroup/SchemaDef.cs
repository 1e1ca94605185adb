/*
 * Defines the GlobalSearchTCOGroup view name and its five column names as constants for the
 * DTOBasic attributes.
 */
namespace Unique.DTO.View.GlobalSearchTCOGroup
{
    public class SchemaDef
    {
        public const string TableOrViewName = "GlobalSearchTCOGroup";

        public const string FdGUID = "GUID";
        public const string FdSolrCategory = "SolrCategory";
        /// <summary>
        /// The underscored value, not the constant's name, is the text the mappers bind to.
        /// </summary>
        public const string FdPrimarySearchFieldTelephoneControlOfficerGroup = "PrimarySearchField_Telephone_Control_Officer_Group";
        public const string FdSecondarySearchFieldJobTitle = "SecondarySearchField_Job_Title";
        public const string FdSecondarySearchFieldConsolidatedSubscribers = "SecondarySearchField_ConsolidatedSubscribers";
        
    }
}
