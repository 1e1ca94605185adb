/*
 * Column-name constants for PortsBySwitch. Each string repeats the matching DTOBasic Column
 * attribute and must be changed together with it.
 */
namespace Unique.DTO.View.PortsBySwitch
{
	public class SchemaDef
	{
		public const string TableOrViewName = "PortsBySwitch";

		public const string FdGUID = "GUID";
		public const string FdPortGroupGUID = "PortGroupGUID";
		public const string FdPortName = "Port_Name";
		public const string FdCardType = "Card_Type";
		public const string FdSwitchGUID = "SwitchGUID";
		public const string FdStartOption = "Start_Option";
		public const string FdBad = "Bad";
	}
}
