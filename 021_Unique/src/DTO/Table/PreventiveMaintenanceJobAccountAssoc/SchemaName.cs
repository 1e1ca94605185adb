/*
 * Returns the job–account table name and, for each column, the bare name or the table-qualified
 * form, chosen by a flag.
 */
using Unique.CoreBase.DTO;
using Unique.Utilities.DTO.Reflection;
using Unique.Lib.NPoco;

namespace Unique.DTO.Table.PreventiveMaintenanceJobAccountAssoc
{
	public class SchemaName
	{
		public string TableOrViewName()
		{	
		  return "PreventiveMaintenanceJobAccountAssoc";
		}

		/// <summary>
		/// Default false returns "GUID" alone; true prefixes the table name and a dot.
		/// </summary>
		public string FnGUID(bool includeTableName = false)
		{	
			string str = "GUID";
			if (includeTableName)
			{
				str = "PreventiveMaintenanceJobAccountAssoc" + "." + str;
			}
			return str;
		}

		public string FnPreventiveMaintenanceJobGUID(bool includeTableName = false)
		{	
			string str = "PreventiveMaintenanceJobGUID";
			if (includeTableName)
			{
				str = "PreventiveMaintenanceJobAccountAssoc" + "." + str;
			}
			return str;
		}

		/// <summary>
		/// FnAccountGuid(true) yields "PreventiveMaintenanceJobAccountAssoc.AccountGuid"; with
		/// false it yields just "AccountGuid".
		/// </summary>
		public string FnAccountGuid(bool includeTableName = false)
		{	
			string str = "AccountGuid";
			if (includeTableName)
			{
				str = "PreventiveMaintenanceJobAccountAssoc" + "." + str;
			}
			return str;
		}
	}
}
