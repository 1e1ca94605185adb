/*
 * Returns the job–cell-phone table name and, for each column, the bare name or the table-qualified
 * form, chosen by a flag.
 */
using Unique.CoreBase.DTO;
using Unique.Utilities.DTO.Reflection;
using Unique.Lib.NPoco;

namespace Unique.DTO.Table.PreventiveMaintenanceJobCellPhoneAssoc
{
	public class SchemaName
	{
		public string TableOrViewName()
		{	
		  return "PreventiveMaintenanceJobCellPhoneAssoc";
		}

		/// <summary>
		/// Default false returns "GUID" alone; true prefixes the table name and a dot.
		/// </summary>
		public string FnGUID(bool includeTableName = false)
		{	
			string str = "GUID";
			if (includeTableName)
			{
				str = "PreventiveMaintenanceJobCellPhoneAssoc" + "." + str;
			}
			return str;
		}

		public string FnPreventiveMaintenanceJobGUID(bool includeTableName = false)
		{	
			string str = "PreventiveMaintenanceJobGUID";
			if (includeTableName)
			{
				str = "PreventiveMaintenanceJobCellPhoneAssoc" + "." + str;
			}
			return str;
		}

		/// <summary>
		/// FnCellPhoneGuid(true) yields "PreventiveMaintenanceJobCellPhoneAssoc.CellPhoneGuid";
		/// with false it yields just "CellPhoneGuid".
		/// </summary>
		public string FnCellPhoneGuid(bool includeTableName = false)
		{	
			string str = "CellPhoneGuid";
			if (includeTableName)
			{
				str = "PreventiveMaintenanceJobCellPhoneAssoc" + "." + str;
			}
			return str;
		}
	}
}
