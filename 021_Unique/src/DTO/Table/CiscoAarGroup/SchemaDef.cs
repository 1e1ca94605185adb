/*
 * Holds this table's name and its three column names as constants for code that builds query text
 * against the table.
 */
using Unique.Lib.NPoco;
using Unique.Utilities.DTO;
using Unique.Utilities.DTO.Reflection;

namespace Unique.DTO.Table.CiscoAarGroup
{
	public class SchemaDef
	{
		public const string TableOrViewName = "CiscoAarGroup";

		public const string FdGUID = "GUID";
		public const string FdSwitchGUID = "SwitchGUID";
		public const string FdAARGroup = "AAR_Group";

	}
}
