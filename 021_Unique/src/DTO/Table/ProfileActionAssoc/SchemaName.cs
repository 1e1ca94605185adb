/*
 * Returns the ProfileActionAssoc table name and its column names at run time, one instance method
 * per column, each optionally qualified with the table name. The strings repeat those in
 * SchemaDef, so renaming a column means changing both.
 */
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.DTO;


namespace Unique.DTO.Table.ProfileActionAssoc
{
    public class SchemaName
    {
        public string TableOrViewName()
		{
			return "ProfileActionAssoc";
		}
		
		/// <summary>
		/// With includeTableName true the result is "ProfileActionAssoc.GUID", which keeps the
		/// column unambiguous when a joined table also has a GUID column.
		/// </summary>
		public string FnGUID( bool includeTableName = false )
        { 
            string r = "GUID";
			if ( includeTableName ) { r = "ProfileActionAssoc."+r; }
			return r;
        }


		public string FnProfileGUID( bool includeTableName = false )
        { 
            string r = "ProfileGUID";
			if ( includeTableName ) { r = "ProfileActionAssoc."+r; }
			return r;
        }


		public string FnActionKey( bool includeTableName = false )
        { 
            string r = "ActionKey";
			if ( includeTableName ) { r = "ProfileActionAssoc."+r; }
			return r;
        }


		public string FnEnabled( bool includeTableName = false )
        { 
            string r = "Enabled";
			if ( includeTableName ) { r = "ProfileActionAssoc."+r; }
			return r;
        }


		public string FnVisible( bool includeTableName = false )
        { 
            string r = "Visible";
			if ( includeTableName ) { r = "ProfileActionAssoc."+r; }
			return r;
        }



    }
}
