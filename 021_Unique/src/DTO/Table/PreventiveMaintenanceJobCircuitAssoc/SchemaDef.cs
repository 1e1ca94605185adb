/*
 * Job–circuit association table and column names as constants; const values compile into callers,
 * so a change needs callers rebuilt.
 */
using Unique.CoreBase.DTO;
using Unique.Utilities.DTO.Reflection;
using Unique.Lib.NPoco;

namespace Unique.DTO.Table.PreventiveMaintenanceJobCircuitAssoc
{
	public class SchemaDef
	{
		public const string TableOrViewName = "PreventiveMaintenanceJobCircuitAssoc";
		public const string FdGUID = "GUID";
		public const string FdPreventiveMaintenanceJobGUID = "PreventiveMaintenanceJobGUID";
		public const string FdCircuitGuid = "CircuitGuid";
	}
}
