/*
 * Returns the ProfileMenuAssoc table and column names at run time, optionally qualified with the
 * table name, and serves as InstanceTableQuery's SchemaName type in Query.GetHelper. Its literals
 * must match SchemaDef and the DTO's Column attributes.
 */
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.DTO;


namespace Unique.DTO.Table.ProfileMenuAssoc
{
    public class SchemaName
    {
        public string TableOrViewName()
		{
			return "ProfileMenuAssoc";
		}
		
		public string FnGUID( bool includeTableName = false )
        {
            string r = "GUID";
			if ( includeTableName ) { r = "ProfileMenuAssoc."+r; }
			return r;
        }


		public string FnProfileGUID( bool includeTableName = false )
        { 
            string r = "ProfileGUID";
			if ( includeTableName ) { r = "ProfileMenuAssoc."+r; }
			return r;
        }


		/// <summary>
		/// For example, FnSystemID() returns "SystemID" and FnSystemID(true) returns
		/// "ProfileMenuAssoc.SystemID", the form to use when a joined table also has a SystemID
		/// column.
		/// </summary>
		public string FnSystemID( bool includeTableName = false )
        { 
            string r = "SystemID";
			if ( includeTableName ) { r = "ProfileMenuAssoc."+r; }
			return r;
        }


		public string FnMenuKey( bool includeTableName = false )
        { 
            string r = "MenuKey";
			if ( includeTableName ) { r = "ProfileMenuAssoc."+r; }
			return r;
        }


		public string FnEnabled( bool includeTableName = false )
        { 
            string r = "Enabled";
			if ( includeTableName ) { r = "ProfileMenuAssoc."+r; }
			return r;
        }


		public string FnVisible( bool includeTableName = false )
        { 
            string r = "Visible";
			if ( includeTableName ) { r = "ProfileMenuAssoc."+r; }
			return r;
        }



    }
}
