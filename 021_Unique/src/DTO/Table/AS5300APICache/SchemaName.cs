/*
 * Returns the table name and each column name as strings, the column names optionally prefixed by
 * the table name and a dot where columns must be qualified; Query.GetHelper hands this type to
 * InstanceTableQuery.
 */
using Unique.Utilities.DTO.Reflection;
using Unique.Utilities.DTO;
using Unique.Lib.NPoco;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
namespace Unique.DTO.Table.AS5300APICache
{
	public class SchemaName
	{
		//
		//
		//-------------------------------------------#region Table Name-------------------------------------------
		//
		#region Table Name
		//
		public string TableOrViewName()
		{
			return "AS5300APICache";
		}
		//
		#endregion Table Name
		//
		//-------------------------------------------#endregion Table Name-------------------------------------------
		//
		//
		//-------------------------------------------#region Field Name Functions-------------------------------------------
		//
		#region Field Name Functions		
		//
		public string FnGUID( bool includeTableName = false )
		{

			var name = "GUID";
			// With includeTableName true the result is AS5300APICache.GUID; false, the default,
			// gives the bare GUID. No quoting or bracketing is added to either part.
			if(includeTableName) {
				name = "AS5300APICache" + "." + name;
			}
			return name;
		}

		//
		public string FnLastSyncTime( bool includeTableName = false )
		{

			var name = "Last_Sync_Time";
			if(includeTableName) {
				// The table name is written out in every method instead of taken from
				// TableOrViewName, so a rename must touch each one.
				name = "AS5300APICache" + "." + name;
			}
			return name;
		}

		//
		public string FnJSONObjectData( bool includeTableName = false )
		{

			var name = "JSONObjectData";
			if(includeTableName) {
				name = "AS5300APICache" + "." + name;
			}
			return name;
		}

		//
		public string FnLastCompareTime( bool includeTableName = false )
		{

			var name = "Last_Compare_Time";
			if(includeTableName) {
				name = "AS5300APICache" + "." + name;
			}
			return name;
		}

		//
		#endregion Field Name Functions
		//
		//-------------------------------------------#endregion Field Name Functions---------------------------------------
		//


	}//end Class


}//end namespace
