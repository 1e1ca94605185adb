/*
 * Constant view and column names for SpeedDialGroupManagement, matching the strings in SchemaName
 * and on DTOBasic's attributes.
 */
namespace Unique.DTO.View.SpeedDialGroupManagement {
	public class SchemaDef {
		public const string TableOrViewName= "SpeedDialGroupManagement";
		public const string FdGUID= "GUID";
		public const string FdSpeedDialName= "Speed_Dial_Name";
		public const string FdPortNumber= "Port_Number";
		public const string FdSwitchGUID= "SwitchGUID";
		public const string FdSwitchType= "SwitchType";
	}
}
