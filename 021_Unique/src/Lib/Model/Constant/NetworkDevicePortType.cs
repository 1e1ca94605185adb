/*
 * Holds the NetworkDevicePortType table name and its two column names, GUID and
 * Network_Device_Port_Type.
 */
namespace Unique.Lib.Model.Constant

{
	public static class NetworkDevicePortType
	{
		public const string TableName = "NetworkDevicePortType";

		public static readonly string[] Fields = new string[]
		{
			"GUID",
			"Network_Device_Port_Type"
		};

		public static class Field
		{
			public const string GUID = "GUID";
			public const string Network_Device_Port_Type = "Network_Device_Port_Type";
		}
	}
}
