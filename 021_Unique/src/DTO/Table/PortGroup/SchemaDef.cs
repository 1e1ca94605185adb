/*
 * Holds the PortGroup table name and its six column names as compile-time constants, so query code
 * can spell them without literal strings.
 */
using Unique.CoreBase.DTO;
using Unique.Utilities.DTO.Reflection;
using Unique.Lib.NPoco;

namespace Unique.DTO.Table.PortGroup
{
	public class SchemaDef
	{
		public const string TableOrViewName = "PortGroup";
		public const string FdGUID = "GUID";
		public const string FdSwitchGUID = "SwitchGUID";
		public const string FdSiteGUID = "SiteGUID";
		public const string FdPortGroupName = "Port_Group_Name";
		public const string FdDescription = "Description";
		public const string FdPortRangeMask = "Port_Range_Mask";
	}
}
