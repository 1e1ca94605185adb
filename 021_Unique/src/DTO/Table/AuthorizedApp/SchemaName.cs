/*
 * Supplies the AuthorizedApp table name and its three column names, each optionally qualified with
 * the table name and a dot for use in queries that name several tables.
 */
using Unique.Utilities.DTO.Reflection;
using Unique.Utilities.DTO;
using Unique.Lib.NPoco;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
namespace Unique.DTO.Table.AuthorizedApp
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
			return "AuthorizedApp";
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
			// FnGUID() gives GUID and FnGUID(true) gives AuthorizedApp.GUID; the prefix is a
			// repeated literal, so it must be kept equal to TableOrViewName by hand.
			if(includeTableName) {
				name = "AuthorizedApp" + "." + name;
			}
			return name;
		}

		//
		public string FnName( bool includeTableName = false )
		{

			var name = "Name";
			if(includeTableName) {
				name = "AuthorizedApp" + "." + name;
			}
			return name;
		}

		//
		public string FnAuthorized( bool includeTableName = false )
		{

			var name = "Authorized";
			// FnAuthorized(true) yields AuthorizedApp.Authorized; the column holds a bool in
			// DTOBasic, but this method deals only in the name.
			if(includeTableName) {
				name = "AuthorizedApp" + "." + name;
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
