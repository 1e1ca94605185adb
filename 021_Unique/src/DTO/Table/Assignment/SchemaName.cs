/*
 * Supplies the Assignment table name and one method per column that returns the column name, bare
 * by default or prefixed with Assignment and a dot when asked; Query.GetHelper passes this type to
 * InstanceTableQuery.
 */
using Unique.Utilities.DTO.Reflection;
using Unique.Utilities.DTO;
using Unique.Lib.NPoco;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
namespace Unique.DTO.Table.Assignment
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
			return "Assignment";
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
			// includeTableName true turns GUID into Assignment.GUID; the parts are only
			// concatenated, with no quoting added.
			if(includeTableName) {
				name = "Assignment" + "." + name;
			}
			return name;
		}

		//
		public string FnSegmentGUID( bool includeTableName = false )
		{

			var name = "SegmentGUID";
			if(includeTableName) {
				name = "Assignment" + "." + name;
			}
			return name;
		}

		//
		public string FnSetGUID( bool includeTableName = false )
		{

			var name = "SetGUID";
			if(includeTableName) {
				name = "Assignment" + "." + name;
			}
			return name;
		}

		//
		public string FnCiscoSetGUID( bool includeTableName = false )
		{

			var name = "CiscoSetGUID";
			if(includeTableName) {
				name = "Assignment" + "." + name;
			}
			return name;
		}

		//
		public string FnAS5300SetGUID( bool includeTableName = false )
		{

			// Example: FnAS5300SetGUID() gives AS5300SetGUID and FnAS5300SetGUID(true) gives
			// Assignment.AS5300SetGUID.
			var name = "AS5300SetGUID";
			if(includeTableName) {
				name = "Assignment" + "." + name;
			}
			return name;
		}

		//
		public string FnStandardDirectoryGUID( bool includeTableName = false )
		{

			var name = "StandardDirectoryGUID";
			if(includeTableName) {
				name = "Assignment" + "." + name;
			}
			return name;
		}

		//
		public string FnStandardSetGUID( bool includeTableName = false )
		{

			var name = "StandardSetGUID";
			if(includeTableName) {
				name = "Assignment" + "." + name;
			}
			return name;
		}

		//
		public string FnConnectionSequence( bool includeTableName = false )
		{

			// Unlike the GUID columns, this one returns Connection_Sequence rather than the
			// property name ConnectionSequence.
			var name = "Connection_Sequence";
			if(includeTableName) {
				// Each method repeats the table literal instead of calling TableOrViewName, so
				// renaming the table means changing every method here and SchemaDef too.
				name = "Assignment" + "." + name;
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
