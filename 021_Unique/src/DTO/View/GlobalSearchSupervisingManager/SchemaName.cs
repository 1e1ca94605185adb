/*
 * Returns the GlobalSearchSupervisingManager view and column names from stateless instance
 * methods, one per DTOBasic property. The optional flag swaps the bare column for the view name, a
 * dot and the column, for references that must be qualified when other tables in the query have
 * columns of the same name.
 */
namespace Unique.DTO.View.GlobalSearchSupervisingManager
{
    public class SchemaName
    {

        public string TableOrViewName()
		{
            return "GlobalSearchSupervisingManager";
        }

        /// <summary>
        /// FnGUID() gives "GUID"; FnGUID(true) gives "GlobalSearchSupervisingManager.GUID".
        /// </summary>
        public string FnGUID(bool includeTableName = false)
        {
			string columnName = "GUID";
			if(includeTableName){ columnName = "GlobalSearchSupervisingManager.GUID";}
			return columnName;
		}



		public string FnSolrCategory(bool includeTableName = false)
        {
			string columnName = "SolrCategory";
			if(includeTableName){ columnName = "GlobalSearchSupervisingManager.SolrCategory";}
			return columnName;
		}



		/// <summary>
		/// Pairs with a nullable Guid in this view, so an SQL equality test on the column skips
		/// rows where it is NULL.
		/// </summary>
		public string FnSiteGUID(bool includeTableName = false)
        {
			string columnName = "SiteGUID";
			if(includeTableName){ columnName = "GlobalSearchSupervisingManager.SiteGUID";}
			return columnName;
		}



		/// <summary>
		/// Qualified form "GlobalSearchSupervisingManager.SubscriberGUID" tells this column apart
		/// from a subscriber table's own keys in a join.
		/// </summary>
		public string FnSubscriberGUID(bool includeTableName = false)
        {
			string columnName = "SubscriberGUID";
			if(includeTableName){ columnName = "GlobalSearchSupervisingManager.SubscriberGUID";}
			return columnName;
		}



		/// <summary>
		/// The column string keeps the underscores between words that the method name drops.
		/// </summary>
		public string FnPrimarySearchFieldSupervisingManagerName(bool includeTableName = false)
        {
			string columnName = "PrimarySearchField_Supervising_Manager_Name";
			if(includeTableName){ columnName = "GlobalSearchSupervisingManager.PrimarySearchField_Supervising_Manager_Name";}
			return columnName;
		}



		public string FnSecondarySearchFieldLastName(bool includeTableName = false)
        {
			string columnName = "SecondarySearchField_Last_Name";
			if(includeTableName){ columnName = "GlobalSearchSupervisingManager.SecondarySearchField_Last_Name";}
			return columnName;
		}



		public string FnSecondarySearchFieldFirstName(bool includeTableName = false)
        {
			string columnName = "SecondarySearchField_First_Name";
			if(includeTableName){ columnName = "GlobalSearchSupervisingManager.SecondarySearchField_First_Name";}
			return columnName;
		}



		/// <summary>
		/// Same pattern as the two name methods above; only the Middle_Name part of the string
		/// differs.
		/// </summary>
		public string FnSecondarySearchFieldMiddleName(bool includeTableName = false)
        {
			string columnName = "SecondarySearchField_Middle_Name";
			if(includeTableName){ columnName = "GlobalSearchSupervisingManager.SecondarySearchField_Middle_Name";}
			return columnName;
		}

    }
}
