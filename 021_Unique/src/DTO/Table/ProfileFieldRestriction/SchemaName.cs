/*
 * Returns the ProfileFieldRestriction table and column names at run time, one method per column,
 * each adding the "ProfileFieldRestriction." prefix when includeTableName is true. Query.GetHelper
 * passes this class to InstanceTableQuery as its SchemaName type. Every literal must stay equal to
 * the SchemaDef constant and the DTOBasic Column attribute for the same column.
 */
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.DTO;


namespace Unique.DTO.Table.ProfileFieldRestriction
{
    public class SchemaName
    {
        public string TableOrViewName()
		{
			return "ProfileFieldRestriction";
		}
		
		public string FnProfileGUID( bool includeTableName = false )
        { 
            string r = "ProfileGUID";
			if ( includeTableName ) { r = "ProfileFieldRestriction."+r; }
			return r;
        }


		/// <summary>
		/// Returns "Table_Name" or "ProfileFieldRestriction.Table_Name"; the prefix matters when
		/// this table is joined with another table that also has a Table_Name column.
		/// </summary>
		public string FnTableName( bool includeTableName = false )
        { 
            string r = "Table_Name";
			if ( includeTableName ) { r = "ProfileFieldRestriction."+r; }
			return r;
        }


		public string FnFieldName( bool includeTableName = false )
        { 
            string r = "Field_Name";
			if ( includeTableName ) { r = "ProfileFieldRestriction."+r; }
			return r;
        }


		public string FnRestrictGlobalChanging( bool includeTableName = false )
        { 
            string r = "Restrict_Global_Changing";
			if ( includeTableName ) { r = "ProfileFieldRestriction."+r; }
			return r;
        }


		public string FnRestrictOrderChanging( bool includeTableName = false )
        { 
            string r = "Restrict_Order_Changing";
			if ( includeTableName ) { r = "ProfileFieldRestriction."+r; }
			return r;
        }


		public string FnRestrictOrderViewing( bool includeTableName = false )
        { 
            string r = "Restrict_Order_Viewing";
			if ( includeTableName ) { r = "ProfileFieldRestriction."+r; }
			return r;
        }


		public string FnRestrictReporting( bool includeTableName = false )
        { 
            string r = "Restrict_Reporting";
			if ( includeTableName ) { r = "ProfileFieldRestriction."+r; }
			return r;
        }



    }
}
