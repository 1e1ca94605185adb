/*
 * Holds the NetworkDevicePort table name and its nine ordered column names. Fields and Field list
 * them in the same order.
 */
namespace Unique.Lib.Model.Constant

{
	public static class NetworkDevicePort
	{
		public const string TableName = "NetworkDevicePort";

		/// <summary>
		/// NetworkDeviceGUID keeps the Network prefix, unlike the DeviceTypeGUID column in
		/// NetworkDevice. The port columns share the Device_Port_ prefix.
		/// </summary>
		public static readonly string[] Fields = new string[]
		{
			"GUID",
			"NetworkDeviceGUID",
			"PortTypeGUID",
			"Device_Port_Mode",
			"Device_Port_Number",
			"Device_Port_Name",
			"Device_Port_Is_Working",
			"Device_Port_Is_Reserved",
			"Device_Port_Description"
		};

		public static class Field
		{
			public const string GUID = "GUID";
			public const string NetworkDeviceGUID = "NetworkDeviceGUID";
			public const string PortTypeGUID = "PortTypeGUID";
			public const string Device_Port_Mode = "Device_Port_Mode";
			public const string Device_Port_Number = "Device_Port_Number";
			public const string Device_Port_Name = "Device_Port_Name";
			public const string Device_Port_Is_Working = "Device_Port_Is_Working";
			public const string Device_Port_Is_Reserved = "Device_Port_Is_Reserved";
			public const string Device_Port_Description = "Device_Port_Description";
		}
	}
}
