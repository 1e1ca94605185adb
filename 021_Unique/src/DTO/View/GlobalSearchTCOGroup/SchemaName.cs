/*
 * Returns GlobalSearchTCOGroup's view and column names from instance methods, optionally prefixing
 * a column with the view name and a dot. Each method repeats its own literal rather than reading
 * SchemaDef, so a renamed column must be changed in both classes.
 */
namespace Unique.DTO.View.GlobalSearchTCOGroup
{
    public class SchemaName
    {
        public string TableOrViewName()
        {
            return "GlobalSearchTCOGroup";
        }

		
        /// <summary>
        /// Example: FnGUID() returns "GUID", FnGUID(true) returns "GlobalSearchTCOGroup.GUID";
        /// nothing is quoted or bracketed.
        /// </summary>
        public string FnGUID(bool includeTableName = false)
        {
            string fieldName = "GUID";
			if(includeTableName){ fieldName = "GlobalSearchTCOGroup." + fieldName; }
			return fieldName;
        }
        public string FnSolrCategory(bool includeTableName = false)
        {
            string fieldName = "SolrCategory";
			if(includeTableName){ fieldName = "GlobalSearchTCOGroup." + fieldName; }
			return fieldName;
        }
        public string FnPrimarySearchFieldTelephoneControlOfficerGroup(bool includeTableName = false)
        {
            string fieldName = "PrimarySearchField_Telephone_Control_Officer_Group";
			if(includeTableName){ fieldName = "GlobalSearchTCOGroup." + fieldName; }
			return fieldName;
        }
        public string FnSecondarySearchFieldJobTitle(bool includeTableName = false)
        {
            string fieldName = "SecondarySearchField_Job_Title";
			if(includeTableName){ fieldName = "GlobalSearchTCOGroup." + fieldName; }
			return fieldName;
        }
        public string FnSecondarySearchFieldConsolidatedSubscribers(bool includeTableName = false)
        {
            string fieldName = "SecondarySearchField_ConsolidatedSubscribers";
			if(includeTableName){ fieldName = "GlobalSearchTCOGroup." + fieldName; }
			return fieldName;
        }
    }
}
