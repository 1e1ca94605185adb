/*
 * Returns the ProfileFieldRequired table and column names at run time, each method optionally
 * prefixing "ProfileFieldRequired." to the column. Query.GetHelper uses this class as the
 * SchemaName type of InstanceTableQuery.
 */
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.DTO;


namespace Unique.DTO.Table.ProfileFieldRequired
{
    public class SchemaName
    {
        public string TableOrViewName()
		{
			return "ProfileFieldRequired";
		}
		
		public string FnGUID( bool includeTableName = false )
        { 
            string r = "GUID";
			if ( includeTableName ) { r = "ProfileFieldRequired."+r; }
			return r;
        }


		public string FnProfileGUID( bool includeTableName = false )
        { 
            string r = "ProfileGUID";
			if ( includeTableName ) { r = "ProfileFieldRequired."+r; }
			return r;
        }


		/// <summary>
		/// Returns "TableName" with no underscore, so FnTableName(true) yields
		/// "ProfileFieldRequired.TableName"; the same method on ProfileDisplayField returns a
		/// different spelling.
		/// </summary>
		public string FnTableName( bool includeTableName = false )
        { 
            string r = "TableName";
			if ( includeTableName ) { r = "ProfileFieldRequired."+r; }
			return r;
        }


		public string FnFieldName( bool includeTableName = false )
        { 
            string r = "FieldName";
			if ( includeTableName ) { r = "ProfileFieldRequired."+r; }
			return r;
        }


		public string FnRequired( bool includeTableName = false )
        { 
            string r = "Required";
			if ( includeTableName ) { r = "ProfileFieldRequired."+r; }
			return r;
        }


		/// <summary>
		/// Names the row-version column for reading or filtering; its values are set by the
		/// database.
		/// </summary>
		public string FnVersionStamp( bool includeTableName = false )
        { 
            string r = "VersionStamp";
			if ( includeTableName ) { r = "ProfileFieldRequired."+r; }
			return r;
        }



    }
}
