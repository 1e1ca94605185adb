/*
 * Returns the job–bulk-import-project table name and, for each column, the bare name or the
 * table-qualified form, chosen by a flag.
 */
using Unique.CoreBase.DTO;
using Unique.Utilities.DTO.Reflection;
using Unique.Lib.NPoco;

namespace Unique.DTO.Table.PreventiveMaintenanceJobBulkImportProjectAssoc
{
	public class SchemaName
	{
		public string TableOrViewName()
		{	
		  return "PreventiveMaintenanceJobBulkImportProjectAssoc";
		}

		/// <summary>
		/// Default false returns "GUID" alone; true prefixes the table name and a dot.
		/// </summary>
		public string FnGUID(bool includeTableName = false)
		{	
			string str = "GUID";
			if (includeTableName)
			{
				str = "PreventiveMaintenanceJobBulkImportProjectAssoc" + "." + str;
			}
			return str;
		}

		public string FnPreventiveMaintenanceJobGUID(bool includeTableName = false)
		{	
			string str = "PreventiveMaintenanceJobGUID";
			if (includeTableName)
			{
				str = "PreventiveMaintenanceJobBulkImportProjectAssoc" + "." + str;
			}
			return str;
		}

		/// <summary>
		/// This column ends in upper-case "GUID", unlike the "Guid" of sibling tables, so its
		/// qualified form is
		/// "PreventiveMaintenanceJobBulkImportProjectAssoc.BulkImportProjectGUID".
		/// </summary>
		public string FnBulkImportProjectGUID(bool includeTableName = false)
		{	
			string str = "BulkImportProjectGUID";
			if (includeTableName)
			{
				str = "PreventiveMaintenanceJobBulkImportProjectAssoc" + "." + str;
			}
			return str;
		}
	}
}
