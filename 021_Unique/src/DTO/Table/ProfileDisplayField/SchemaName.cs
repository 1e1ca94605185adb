/*
 * Gives the ProfileDisplayField table name and each column name at run time, one method per
 * column, optionally qualified with the table. Query.GetHelper passes this class as the SchemaName
 * type argument of InstanceTableQuery. Each literal must stay equal to the matching SchemaDef
 * constant and DTOBasic Column attribute.
 */
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.DTO;


namespace Unique.DTO.Table.ProfileDisplayField
{
    public class SchemaName
    {
        public string TableOrViewName()
		{
			return "ProfileDisplayField";
		}
		
		public string FnProfileGUID( bool includeTableName = false )
        { 
            string r = "ProfileGUID";
			if ( includeTableName ) { r = "ProfileDisplayField."+r; }
			return r;
        }


		public string FnDisplayKey( bool includeTableName = false )
        { 
            string r = "DisplayKey";
			if ( includeTableName ) { r = "ProfileDisplayField."+r; }
			return r;
        }


		/// <summary>
		/// The column has an underscore, so FnTableName(true) returns
		/// "ProfileDisplayField.Table_Name"; the includeTableName parameter only controls the
		/// prefix and has nothing to do with this column.
		/// </summary>
		public string FnTableName( bool includeTableName = false )
        { 
            string r = "Table_Name";
			if ( includeTableName ) { r = "ProfileDisplayField."+r; }
			return r;
        }


		public string FnFieldName( bool includeTableName = false )
        { 
            string r = "Field_Name";
			if ( includeTableName ) { r = "ProfileDisplayField."+r; }
			return r;
        }


		public string FnReadOnly( bool includeTableName = false )
        { 
            string r = "Read_Only";
			if ( includeTableName ) { r = "ProfileDisplayField."+r; }
			return r;
        }


		public string FnVisible( bool includeTableName = false )
        { 
            string r = "Visible";
			if ( includeTableName ) { r = "ProfileDisplayField."+r; }
			return r;
        }


		public string FnPosition( bool includeTableName = false )
        { 
            string r = "Position";
			if ( includeTableName ) { r = "ProfileDisplayField."+r; }
			return r;
        }


		/// <summary>
		/// Returns "Column_Width" or, with the prefix, "ProfileDisplayField.Column_Width"; values
		/// read through this column may be null.
		/// </summary>
		public string FnColumnWidth( bool includeTableName = false )
        { 
            string r = "Column_Width";
			if ( includeTableName ) { r = "ProfileDisplayField."+r; }
			return r;
        }


		public string FnHiddenInSearch( bool includeTableName = false )
        { 
            string r = "Hidden_In_Search";
			if ( includeTableName ) { r = "ProfileDisplayField."+r; }
			return r;
        }


    }
}
