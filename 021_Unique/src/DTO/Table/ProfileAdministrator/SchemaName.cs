/*
 * Supplies the ProfileAdministrator table and column names at run time, and is the SchemaName type
 * argument that Query.GetHelper passes to InstanceTableQuery.
 */
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.DTO;


namespace Unique.DTO.Table.ProfileAdministrator
{
    public class SchemaName
    {
        public string TableOrViewName()
		{
			return "ProfileAdministrator";
		}
		
		/// <summary>
		/// Passing true adds the table prefix, giving
		/// "ProfileAdministrator.AdministratorProfileGUID".
		/// </summary>
		public string FnAdministratorProfileGUID( bool includeTableName = false )
        { 
            string r = "AdministratorProfileGUID";
			if ( includeTableName ) { r = "ProfileAdministrator."+r; }
			return r;
        }


		public string FnProfileGUID( bool includeTableName = false )
        { 
            string r = "ProfileGUID";
			if ( includeTableName ) { r = "ProfileAdministrator."+r; }
			return r;
        }



    }
}
