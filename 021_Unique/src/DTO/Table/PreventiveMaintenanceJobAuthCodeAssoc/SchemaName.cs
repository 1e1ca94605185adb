/*
 * Returns the job–authorization-code table name and, for each column, the bare name or the
 * table-qualified form, chosen by a flag.
 */
using Unique.CoreBase.DTO;
using Unique.Utilities.DTO.Reflection;
using Unique.Lib.NPoco;

namespace Unique.DTO.Table.PreventiveMaintenanceJobAuthCodeAssoc
{
	public class SchemaName
	{
		public string TableOrViewName()
		{	
		  return "PreventiveMaintenanceJobAuthCodeAssoc";
		}

		/// <summary>
		/// Default false returns "GUID" alone; true prefixes the table name and a dot.
		/// </summary>
		public string FnGUID(bool includeTableName = false)
		{	
			string str = "GUID";
			if (includeTableName)
			{
				str = "PreventiveMaintenanceJobAuthCodeAssoc" + "." + str;
			}
			return str;
		}

		public string FnPreventiveMaintenanceJobGUID(bool includeTableName = false)
		{	
			string str = "PreventiveMaintenanceJobGUID";
			if (includeTableName)
			{
				str = "PreventiveMaintenanceJobAuthCodeAssoc" + "." + str;
			}
			return str;
		}

		/// <summary>
		/// The property is AuthorizationCodeGuid, not AuthCode: with true this yields
		/// "PreventiveMaintenanceJobAuthCodeAssoc.AuthorizationCodeGuid".
		/// </summary>
		public string FnAuthorizationCodeGuid(bool includeTableName = false)
		{	
			string str = "AuthorizationCodeGuid";
			if (includeTableName)
			{
				str = "PreventiveMaintenanceJobAuthCodeAssoc" + "." + str;
			}
			return str;
		}
	}
}
