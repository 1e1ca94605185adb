/*
 * Names the ShortcutsByUser table and its GUID, UserGUID and ShortcutHash columns as constants in
 * SchemaDef. SchemaName returns each name either bare or qualified with the table. The file
 * defines no row class, comparer or query type for this table.
 */
namespace Unique.DTO.Table.ShortcutsByUser
{
	using System.Linq.Expressions;
	using System.Data.SqlClient;
	
	using Unique.Utilities.DTO.Reflection;
	
	public class SchemaDef
	{
		public const string TableOrViewName = @"ShortcutsByUser";
		public const string FdGUID = @"GUID";
		public const string FdUserGUID = @"UserGUID";
		public const string FdShortcutHash = @"ShortcutHash";
	}
	
	public class SchemaName
	{
		public string TableOrViewName()
		{
			return SchemaDef.TableOrViewName;
		}
		
		/// <summary>
		/// FnGUID(true) yields "ShortcutsByUser.GUID", joined with a plain dot and no quoting. The
		/// other two Fn methods follow the same rule.
		/// </summary>
		public string FnGUID(bool includeTableName = false)
		{
			var fieldName = SchemaDef.FdGUID;
			if (includeTableName)
			{
				fieldName = SchemaDef.TableOrViewName + "." + fieldName;
			}
			return fieldName;
		}
		
		public string FnUserGUID(bool includeTableName = false)
		{
			var fieldName = SchemaDef.FdUserGUID;
			if (includeTableName)
			{
				fieldName = SchemaDef.TableOrViewName + "." + fieldName;
			}
			return fieldName;
		}
		
		public string FnShortcutHash(bool includeTableName = false)
		{
			var fieldName = SchemaDef.FdShortcutHash;
			if (includeTableName)
			{
				fieldName = SchemaDef.TableOrViewName + "." + fieldName;
			}
			return fieldName;
		}
	}
}
