/*
 * Holds the StandardDirectoryCiscoSetClassic view name and its column names as bare constants
 * without a view prefix. The same strings appear in SchemaName and on DTOBasic's attributes, so
 * they must be changed together.
 */
namespace Unique.DTO.View.StandardDirectoryCiscoSetClassic {
	public class SchemaDef {
		public const string TableOrViewName= "StandardDirectoryCiscoSetClassic";
		public const string FdGUID= "GUID";
		public const string FdButtonNumber= "Button_Number";
		public const string FdIPAddress= "IP_Address";
		public const string FdMACAddress= "MAC_Address";
		public const string FdDeviceName= "Device_Name";
		public const string FdSyncStatus= "Sync_Status";
		public const string FdLineRegistrationStatus= "Line_Registration_Status";
		public const string FdPhoneModelName= "Phone_Model_Name";
		public const string FdSwitchName= "Switch_Name";
		public const string FdStandardDirectoryGUID= "StandardDirectoryGUID";
	}
}
