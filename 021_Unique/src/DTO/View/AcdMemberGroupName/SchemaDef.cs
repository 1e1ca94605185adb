using System.Data.SqlTypes;

using Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;
using Unique.Utilities;


namespace Unique.DTO.View.AcdMemberGroupName
{
    /// <summary>
    /// Represents names of columns in database table.
    /// </summary>
    public class SchemaDef
    {
		/// <summary>
		/// Both column names match AcdMemberGroupNameBySwitch, so qualify them with
		/// includeTableName when the two views appear in one query.
		/// </summary>
		public const string TableOrViewName = "AcdMemberGroupName";
		public const string FdGUID = "GUID";
		public const string FdACDGroupName = "ACD_Group_Name";
    }

    /// <summary>
    /// Contains methods that returns table or view name and name of columns in database table.
    /// </summary>
    public class SchemaName
    {
	    public string TableOrViewName()
	    {
		    return SchemaDef.TableOrViewName;
	    }
		
		public string FnGUID(bool includeTableName = false)
		{
			var fieldName = SchemaDef.FdGUID;
			if (includeTableName)
			{
				// Example: FnACDGroupName(true) returns "AcdMemberGroupName.ACD_Group_Name". With
				// false, the bare column name comes back.
				fieldName = $"{SchemaDef.TableOrViewName}.{fieldName}";
			}
			return fieldName;
		}
		public string FnACDGroupName(bool includeTableName = false)
		{
			var fieldName = SchemaDef.FdACDGroupName;
			if (includeTableName)
			{
				fieldName = $"{SchemaDef.TableOrViewName}.{fieldName}";
			}
			return fieldName;
		}
    }
}
