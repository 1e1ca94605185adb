/*
 * Column-name constants for PortsAll, kept equal to DTOBasic's Column attribute strings.
 */
namespace Unique.DTO.View.PortsAll
{
	public class SchemaDef
	{
		public const string TableOrViewName = "PortsAll";

		public const string FdGUID = "GUID";
		public const string FdSwitchGUID = "SwitchGUID";
		public const string FdPortName = "Port_Name";
		public const string FdCardType = "Card_Type";
	}
}
