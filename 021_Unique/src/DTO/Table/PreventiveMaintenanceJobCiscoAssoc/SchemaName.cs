/*
 * Returns the job–Cisco table name and, for each column, the bare name or the table-qualified
 * form, chosen by a flag.
 */
using Unique.CoreBase.DTO;
using Unique.Utilities.DTO.Reflection;
using Unique.Lib.NPoco;

namespace Unique.DTO.Table.PreventiveMaintenanceJobCiscoAssoc
{
	public class SchemaName
	{
		public string TableOrViewName()
		{	
		  return "PreventiveMaintenanceJobCiscoAssoc";
		}

		/// <summary>
		/// Default false returns "GUID" alone; true prefixes the table name and a dot.
		/// </summary>
		public string FnGUID(bool includeTableName = false)
		{	
			string str = "GUID";
			if (includeTableName)
			{
				str = "PreventiveMaintenanceJobCiscoAssoc" + "." + str;
			}
			return str;
		}

		public string FnPreventiveMaintenanceJobGUID(bool includeTableName = false)
		{	
			string str = "PreventiveMaintenanceJobGUID";
			if (includeTableName)
			{
				str = "PreventiveMaintenanceJobCiscoAssoc" + "." + str;
			}
			return str;
		}

		/// <summary>
		/// FnCiscoGuid(true) yields "PreventiveMaintenanceJobCiscoAssoc.CiscoGuid"; with false it
		/// yields just "CiscoGuid".
		/// </summary>
		public string FnCiscoGuid(bool includeTableName = false)
		{	
			string str = "CiscoGuid";
			if (includeTableName)
			{
				str = "PreventiveMaintenanceJobCiscoAssoc" + "." + str;
			}
			return str;
		}
	}
}
