/*
 * Lists the QueryBuilderSearch table and column names as compile-time constants. Their values must
 * stay equal to the Column attributes on DTOBasic and to the strings that SchemaName returns.
 */
namespace Unique.DTO.Table.QueryBuilderSearch
{
	using Unique.CoreBase.DTO;
	using Unique.CoreBase.Root.DAOCore;
	using Unique.CoreBase.Root.DAOCore.DAODataCommand;
	using Unique.Utilities.DTO.Reflection;

	/// <summary>
	/// Table : QueryBuilderSearch
	/// Primary Key  :  [ GUID ]
	/// </summary>
	public class SchemaDef
	{
		public const string TableOrViewName = "QueryBuilderSearch";
		public const string FdGUID = "GUID";
		public const string FdActionKey = "ActionKey";
		public const string FdUserGUID = "UserGUID";
		public const string FdSearchName = "Search_Name";
		public const string FdSearchText = "SearchText";
		public const string FdLastUsedDate = "Last_Used_Date";
		public const string FdIsSaved = "Is_Saved";
	}
}
