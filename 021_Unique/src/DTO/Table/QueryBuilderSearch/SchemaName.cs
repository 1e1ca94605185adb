/*
 * Supplies the QueryBuilderSearch column names through instance methods, using the same strings as
 * SchemaDef but optionally qualified by the table name. Query.GetHelper pairs this type with
 * DTOBasic. The class holds no state, so one instance can serve any number of calls.
 */
namespace Unique.DTO.Table.QueryBuilderSearch
{
	using Unique.CoreBase.DTO;
	using Unique.CoreBase.Root.DAOCore.DAODataCommand;
	using Unique.Lib.NPoco;
	using Unique.Utilities.DTO.Reflection;

	/// <summary>
	/// Table : QueryBuilderSearch
	/// Primary Key  :  [ GUID ]
	/// </summary>
	public class SchemaName
	{
		public string TableOrViewName()
		{
			return "QueryBuilderSearch";
		}

		/// <summary>
		/// When includeTableName is true, the table and a dot are prefixed, so FnSearchName(true)
		/// gives QueryBuilderSearch.Search_Name. No brackets or quotes are added by any method
		/// here.
		/// </summary>
		public string FnGUID(bool includeTableName = false)
		{
			string ret = "GUID";
			if(includeTableName)
			{
				ret = "QueryBuilderSearch." + ret;
			}
			return ret;
		}

		public string FnActionKey(bool includeTableName = false)
		{
			string ret = "ActionKey";
			if(includeTableName)
			{
				ret = "QueryBuilderSearch." + ret;
			}
			return ret;
		}

		public string FnUserGUID(bool includeTableName = false)
		{
			string ret = "UserGUID";
			if(includeTableName)
			{
				ret = "QueryBuilderSearch." + ret;
			}
			return ret;
		}

		public string FnSearchName(bool includeTableName = false)
		{
			string ret = "Search_Name";
			if(includeTableName)
			{
				ret = "QueryBuilderSearch." + ret;
			}
			return ret;
		}

		public string FnSearchText(bool includeTableName = false)
		{
			string ret = "SearchText";
			if(includeTableName)
			{
				ret = "QueryBuilderSearch." + ret;
			}
			return ret;
		}

		public string FnLastUsedDate(bool includeTableName = false)
		{
			string ret = "Last_Used_Date";
			if(includeTableName)
			{
				ret = "QueryBuilderSearch." + ret;
			}
			return ret;
		}

		public string FnIsSaved(bool includeTableName = false)
		{
			string ret = "Is_Saved";
			if(includeTableName)
			{
				ret = "QueryBuilderSearch." + ret;
			}
			return ret;
		}
	}
}
