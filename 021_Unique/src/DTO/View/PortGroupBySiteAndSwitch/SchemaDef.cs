/*
 * Column-name constants for the PortGroupBySiteAndSwitch view. Each string repeats the matching
 * Column attribute on DTOBasic, and nothing ties the two together at compile time.
 */
namespace Unique.DTO.View.PortGroupBySiteAndSwitch
{
	public class SchemaDef
	{
		public const string TableOrViewName = "PortGroupBySiteAndSwitch";

		public const string FdGUID = "GUID";
		public const string FdPortGroupName = "Port_Group_Name";
		public const string FdSwitchGUID = "SwitchGUID";
		public const string FdDescription = "Description";
		public const string FdCardType = "Card_Type";
		public const string FdMultiModeServiceType = "Multi_Mode_Service_Type";
		public const string FdSiteGUID = "SiteGUID";
	}
}
