/*
 * Returns the ProfileDisplayGroup table and column names at run time, each optionally qualified
 * with the table. Query.GetHelper uses this class as the SchemaName type of InstanceTableQuery.
 */
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.DTO;


namespace Unique.DTO.Table.ProfileDisplayGroup
{
    public class SchemaName
    {
        public string TableOrViewName()
		{
			return "ProfileDisplayGroup";
		}
		
		public string FnGUID( bool includeTableName = false )
        { 
            string r = "GUID";
			if ( includeTableName ) { r = "ProfileDisplayGroup."+r; }
			return r;
        }


		public string FnProfileGUID( bool includeTableName = false )
        { 
            string r = "ProfileGUID";
			if ( includeTableName ) { r = "ProfileDisplayGroup."+r; }
			return r;
        }


		public string FnDisplayKey( bool includeTableName = false )
        { 
            string r = "DisplayKey";
			if ( includeTableName ) { r = "ProfileDisplayGroup."+r; }
			return r;
        }


		/// <summary>
		/// Gives "Use_Custom_Display", or "ProfileDisplayGroup.Use_Custom_Display" when
		/// includeTableName is true; the literal must match the DTO's Column attribute.
		/// </summary>
		public string FnUseCustomDisplay( bool includeTableName = false )
        { 
            string r = "Use_Custom_Display";
			if ( includeTableName ) { r = "ProfileDisplayGroup."+r; }
			return r;
        }



    }
}
