

namespace Unique.DTO.Table.ResourceManagerMain
{
	// This class provides dynamic schema names to use with various queries

	public class SchemaName
	{		
		public string TableOrViewName()
		{
			return SchemaDef.TableOrViewName;
		}
		
		/// <summary>
		/// FnGUID(true) returns "ResourceManagerMain.GUID". The prefix is a literal, so it must
		/// track TableOrViewName if the table is renamed.
		/// </summary>
		public string FnGUID(bool includeTableName = false) 
		{ 
			string result = SchemaDef.FdGUID;

			if (includeTableName)	// in some situations we might need the field name to be fully qualified
			{
				result = "ResourceManagerMain." + result;
			}

			return result;
		}
		
		/// <summary>
		/// FnResourceManager(true) gives "ResourceManagerMain.Resource_Manager", the database name
		/// rather than the property name.
		/// </summary>
		public string FnResourceManager(bool includeTableName = false) 
		{ 
			string result = SchemaDef.FdResourceManager;

			if (includeTableName)	// in some situations we might need the field name to be fully qualified
			{
				result = "ResourceManagerMain." + result;
			}

			return result;
		}
		
		public string FnJobTitle(bool includeTableName = false) 
		{ 
			string result = SchemaDef.FdJobTitle;

			if (includeTableName)	// in some situations we might need the field name to be fully qualified
			{
				result = "ResourceManagerMain." + result;
			}

			return result;
		}
		
	}
}
