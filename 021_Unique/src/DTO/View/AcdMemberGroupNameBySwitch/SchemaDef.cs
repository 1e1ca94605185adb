/*
 * Defines the AcdMemberGroupNameBySwitch view name and its three column names as constants for
 * DTOBasic's attributes, with SchemaName returning each column bare or qualified by the view name.
 */
using System.Data.SqlTypes;

using Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;
using Unique.Utilities;


namespace Unique.DTO.View.AcdMemberGroupNameBySwitch
{
    /// <summary>
    /// Represents names of columns in database table.
    /// </summary>
    public class SchemaDef
    {
		public const string TableOrViewName = "AcdMemberGroupNameBySwitch";
		public const string FdGUID = "GUID";
		/// <summary>
		/// ACD_Group_Name is also used by the AcdMemberGroupName view, so qualified names tell the
		/// two apart in a join.
		/// </summary>
		public const string FdACDGroupName = "ACD_Group_Name";
		public const string FdSwitchGUID = "SwitchGUID";
    }

    /// <summary>
    /// Contains methods that returns table or view name and name of columns in database table.
    /// </summary>
    public class SchemaName
    {
	    /// <summary>
	    /// Returns the bare view name, the same constant the DTO's table attributes use.
	    /// </summary>
	    public string TableOrViewName()
	    {
		    return SchemaDef.TableOrViewName;
	    }
		
		public string FnGUID(bool includeTableName = false)
		{
			var fieldName = SchemaDef.FdGUID;
			if (includeTableName)
			{
				fieldName = $"{SchemaDef.TableOrViewName}.{fieldName}";
			}
			return fieldName;
		}
		/// <summary>
		/// FnACDGroupName(true) returns AcdMemberGroupNameBySwitch.ACD_Group_Name; false returns
		/// ACD_Group_Name.
		/// </summary>
		public string FnACDGroupName(bool includeTableName = false)
		{
			var fieldName = SchemaDef.FdACDGroupName;
			if (includeTableName)
			{
				fieldName = $"{SchemaDef.TableOrViewName}.{fieldName}";
			}
			return fieldName;
		}
		/// <summary>
		/// Same pattern; the qualified form is only view name, dot and column, with no delimiters.
		/// </summary>
		public string FnSwitchGUID(bool includeTableName = false)
		{
			var fieldName = SchemaDef.FdSwitchGUID;
			if (includeTableName)
			{
				fieldName = $"{SchemaDef.TableOrViewName}.{fieldName}";
			}
			return fieldName;
		}
    }
}
