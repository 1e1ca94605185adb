namespace Unique.DTO.Table.CiscoPhone
{
	/// <summary>
	/// Column names of the CiscoPhone table (columns as in Lib/Model/Display/Tables/CiscoPhone.cs), for SQL built by hand.
	/// </summary>
	public class SchemaName
	{
		public const string TableName = "CiscoPhone";

		public string TableOrViewName()
		{
			return TableName;
		}
		public string FnGUID(bool includeTableName = false)
		{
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
	}
}
