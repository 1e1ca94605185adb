/*
 * Returns the GlobalSearchSite view and column names through instance methods whose optional flag
 * prefixes the view name, for references that must be qualified when other tables share a column
 * name.
 */
namespace Unique.DTO.View.GlobalSearchSite
{
    public class SchemaName
    {

        public string TableOrViewName()
		{
            return "GlobalSearchSite";
        }

        /// <summary>
        /// With includeTableName true the result is "GlobalSearchSite.GUID"; with the default false
        /// it is the bare "GUID". Each Fn method below follows the same pattern.
        /// </summary>
        public string FnGUID(bool includeTableName = false)
        {
			string columnName = "GUID";
			if(includeTableName){ columnName = "GlobalSearchSite.GUID";}
			return columnName;
		}



		public string FnSolrCategory(bool includeTableName = false)
        {
			string columnName = "SolrCategory";
			if(includeTableName){ columnName = "GlobalSearchSite.SolrCategory";}
			return columnName;
		}



		public string FnSiteGUID(bool includeTableName = false)
        {
			string columnName = "SiteGUID";
			if(includeTableName){ columnName = "GlobalSearchSite.SiteGUID";}
			return columnName;
		}



		public string FnPrimarySearchFieldSite(bool includeTableName = false)
        {
			// The returned string keeps the underscore that the method name leaves out.
			string columnName = "PrimarySearchField_Site";
			if(includeTableName){ columnName = "GlobalSearchSite.PrimarySearchField_Site";}
			return columnName;
		}



		public string FnSecondarySearchFieldSiteDescription(bool includeTableName = false)
        {
			string columnName = "SecondarySearchField_Site_Description";
			if(includeTableName){ columnName = "GlobalSearchSite.SecondarySearchField_Site_Description";}
			return columnName;
		}

    }
}
