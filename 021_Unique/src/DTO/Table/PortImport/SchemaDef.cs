/*
 * PortImport table and column names as constants that match DTOBasic's column attributes; const
 * values are compiled into each caller, so a change needs callers rebuilt.
 */
using Unique.CoreBase.DTO;
using Unique.Utilities.DTO.Reflection;
using Unique.Lib.NPoco;

namespace Unique.DTO.Table.PortImport
{
	public class SchemaDef
	{
		public const string TableOrViewName = "PortImport";
		public const string FdGUID = "GUID";
		public const string FdSwitchGUID = "SwitchGUID";
		public const string FdPortName = "Port_Name";
		public const string FdCardType = "Card_Type";
		public const string FdCardName = "Card_Name";
		public const string FdStartOption = "Start_Option";
		public const string FdStatus = "Status";
	}
}
