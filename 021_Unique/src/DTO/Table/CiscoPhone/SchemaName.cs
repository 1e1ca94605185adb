/*
 * Gives the CiscoPhone table name and hand-written names for some of its columns, each bare or
 * prefixed with the table name. Each literal repeats a column name from DTOBasic's attributes, so
 * a rename must change both files. Columns such as Registration_Status, Publishing or Status_Date
 * have no method here and must be named directly.
 */
namespace Unique.DTO.Table.CiscoPhone
{
	/// <summary>
	/// Column names of the CiscoPhone table (columns as in Lib/Model/Display/Tables/CiscoPhone.cs), for SQL built by hand.
	/// </summary>
	public class SchemaName
	{
		/// <summary>
		/// This is a const, not a method, because DTOBasic passes it to the TableOrView and
		/// TableName attributes, whose arguments must be compile-time constants. TableOrViewName()
		/// and every prefixed name below reuse it.
		/// </summary>
		public const string TableName = "CiscoPhone";

		public string TableOrViewName()
		{
			return TableName;
		}
		public string FnGUID(bool includeTableName = false)
		{
			// No quoting or alias is added: FnGUID(true) gives "CiscoPhone.GUID" and FnGUID()
			// gives "GUID".
			return includeTableName ? TableName + ".GUID" : "GUID";
		}
		public string FnCUCMGUID(bool includeTableName = false)
		{
			return includeTableName ? TableName + ".CUCMGUID" : "CUCMGUID";
		}
		public string FnSwitchGUID(bool includeTableName = false)
		{
			return includeTableName ? TableName + ".SwitchGUID" : "SwitchGUID";
		}
		public string FnDeviceName(bool includeTableName = false)
		{
			return includeTableName ? TableName + ".Device_Name" : "Device_Name";
		}
		public string FnDescription(bool includeTableName = false)
		{
			return includeTableName ? TableName + ".Description" : "Description";
		}
		public string FnIPAddress(bool includeTableName = false)
		{
			return includeTableName ? TableName + ".IP_Address" : "IP_Address";
		}
		public string FnMACAddress(bool includeTableName = false)
		{
			return includeTableName ? TableName + ".MAC_Address" : "MAC_Address";
		}
		public string FnGatewayMemberGuid(bool includeTableName = false)
		{
			return includeTableName ? TableName + ".GatewayMemberGuid" : "GatewayMemberGuid";
		}
		public string FnPhoneModelGUID(bool includeTableName = false)
		{
			return includeTableName ? TableName + ".PhoneModelGUID" : "PhoneModelGUID";
		}
		public string FnPhoneTemplateGUID(bool includeTableName = false)
		{
			return includeTableName ? TableName + ".PhoneTemplateGUID" : "PhoneTemplateGUID";
		}
		public string FnCUCMMiscellaneous1(bool includeTableName = false)
		{
			// The column keeps its underscore before the digit, so FnCUCMMiscellaneous1(true)
			// gives "CiscoPhone.CUCM_Miscellaneous_1" while the property is CUCMMiscellaneous1.
			return includeTableName ? TableName + ".CUCM_Miscellaneous_1" : "CUCM_Miscellaneous_1";
		}
		public string FnCUCMMiscellaneous2(bool includeTableName = false)
		{
			return includeTableName ? TableName + ".CUCM_Miscellaneous_2" : "CUCM_Miscellaneous_2";
		}
		public string FnCUCMMiscellaneous3(bool includeTableName = false)
		{
			return includeTableName ? TableName + ".CUCM_Miscellaneous_3" : "CUCM_Miscellaneous_3";
		}
		public string FnCUCMMiscellaneous4(bool includeTableName = false)
		{
			return includeTableName ? TableName + ".CUCM_Miscellaneous_4" : "CUCM_Miscellaneous_4";
		}
		public string FnCUCMMiscellaneous5(bool includeTableName = false)
		{
			return includeTableName ? TableName + ".CUCM_Miscellaneous_5" : "CUCM_Miscellaneous_5";
		}
		public string FnDeviceClass(bool includeTableName = false)
		{
			// Names the column holding the raw byte that Translate reads as a DeviceClass.
			return includeTableName ? TableName + ".Device_Class" : "Device_Class";
		}
		public string FnDevicePool(bool includeTableName = false)
		{
			return includeTableName ? TableName + ".Device_Pool" : "Device_Pool";
		}
		public string FnProtocol(bool includeTableName = false)
		{
			return includeTableName ? TableName + ".Protocol" : "Protocol";
		}
	}
}
