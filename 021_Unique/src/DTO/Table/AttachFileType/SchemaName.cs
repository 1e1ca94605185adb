/*
 * Returns the AttachFileType table name and the names of its three columns, each optionally
 * qualified with the table name and a dot for queries that need it.
 */
using Unique.Utilities.DTO.Reflection;
using Unique.Utilities.DTO;
using Unique.Lib.NPoco;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
namespace Unique.DTO.Table.AttachFileType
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
			return "AttachFileType";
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
			// FnGUID(true) yields AttachFileType.GUID and FnGUID() yields GUID; the prefix is a
			// literal, not the result of TableOrViewName.
			if(includeTableName) {
				name = "AttachFileType" + "." + name;
			}
			return name;
		}

		//
		public string FnExtension( bool includeTableName = false )
		{

			var name = "Extension";
			if(includeTableName) {
				name = "AttachFileType" + "." + name;
			}
			return name;
		}

		//
		public string FnDescription( bool includeTableName = false )
		{

			var name = "Description";
			// The qualified form, AttachFileType.Description, is the one to use when a joined
			// table also has a Description column.
			if(includeTableName) {
				name = "AttachFileType" + "." + name;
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
