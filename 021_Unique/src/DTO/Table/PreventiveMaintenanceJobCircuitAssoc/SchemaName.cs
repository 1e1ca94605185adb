/*
 * Returns the job–circuit table name and, for each column, the bare name or the table-qualified
 * form, chosen by a flag.
 */
using Unique.CoreBase.DTO;
using Unique.Utilities.DTO.Reflection;
using Unique.Lib.NPoco;

namespace Unique.DTO.Table.PreventiveMaintenanceJobCircuitAssoc
{
	public class SchemaName
	{
		public string TableOrViewName()
		{	
		  return "PreventiveMaintenanceJobCircuitAssoc";
		}

		/// <summary>
		/// Default false returns "GUID" alone; true prefixes the table name and a dot.
		/// </summary>
		public string FnGUID(bool includeTableName = false)
		{	
			string str = "GUID";
			if (includeTableName)
			{
				str = "PreventiveMaintenanceJobCircuitAssoc" + "." + str;
			}
			return str;
		}

		public string FnPreventiveMaintenanceJobGUID(bool includeTableName = false)
		{	
			string str = "PreventiveMaintenanceJobGUID";
			if (includeTableName)
			{
				str = "PreventiveMaintenanceJobCircuitAssoc" + "." + str;
			}
			return str;
		}

		/// <summary>
		/// FnCircuitGuid(true) yields "PreventiveMaintenanceJobCircuitAssoc.CircuitGuid"; with
		/// false it yields just "CircuitGuid".
		/// </summary>
		public string FnCircuitGuid(bool includeTableName = false)
		{	
			string str = "CircuitGuid";
			if (includeTableName)
			{
				str = "PreventiveMaintenanceJobCircuitAssoc" + "." + str;
			}
			return str;
		}
	}
}
