/*
 * Returns the AS5300 association's table name and, for each column, the bare name or the
 * table-qualified form, chosen by a flag.
 */
using Unique.CoreBase.DTO;
using Unique.Utilities.DTO.Reflection;
using Unique.Lib.NPoco;

namespace Unique.DTO.Table.PreventiveMaintenanceJobAS5300Assoc
{
	public class SchemaName
	{
		public string TableOrViewName()
		{	
		  return "PreventiveMaintenanceJobAS5300Assoc";
		}

		/// <summary>
		/// Default false returns "GUID" alone; true prefixes the table name and a dot.
		/// </summary>
		public string FnGUID(bool includeTableName = false)
		{	
			string str = "GUID";
			if (includeTableName)
			{
				str = "PreventiveMaintenanceJobAS5300Assoc" + "." + str;
			}
			return str;
		}

		public string FnPreventiveMaintenanceJobGUID(bool includeTableName = false)
		{	
			string str = "PreventiveMaintenanceJobGUID";
			if (includeTableName)
			{
				str = "PreventiveMaintenanceJobAS5300Assoc" + "." + str;
			}
			return str;
		}

		/// <summary>
		/// The column is spelled "AS5300Guid", so FnAS5300Guid(true) yields
		/// "PreventiveMaintenanceJobAS5300Assoc.AS5300Guid".
		/// </summary>
		public string FnAS5300Guid(bool includeTableName = false)
		{	
			string str = "AS5300Guid";
			if (includeTableName)
			{
				str = "PreventiveMaintenanceJobAS5300Assoc" + "." + str;
			}
			return str;
		}
	}
}
