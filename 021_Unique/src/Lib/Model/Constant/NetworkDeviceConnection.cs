/*
 * Holds the NetworkDeviceConnection table name and its eight ordered column names. Fields and
 * Field agree in count and order.
 */
namespace Unique.Lib.Model.Constant

{
	public static class NetworkDeviceConnection
	{
		public const string TableName = "NetworkDeviceConnection";

		/// <summary>
		/// Trunk and access sides mirror each other with a port GUID, an adapter type GUID and an
		/// adapter serial number. They are followed by a single note column.
		/// </summary>
		public static readonly string[] Fields = new string[]
		{
			"GUID",
			"TrunkPortGUID",
			"TrunkAdapterTypeGUID",
			"Trunk_Adapter_Serial_Number",
			"AccessPortGUID",
			"AccessAdapterTypeGUID",
			"Access_Adapter_Serial_Number",
			"Network_Device_Connection_Note"
		};

		public static class Field
		{
			public const string GUID = "GUID";
			public const string TrunkPortGUID = "TrunkPortGUID";
			public const string TrunkAdapterTypeGUID = "TrunkAdapterTypeGUID";
			public const string Trunk_Adapter_Serial_Number = "Trunk_Adapter_Serial_Number";
			public const string AccessPortGUID = "AccessPortGUID";
			public const string AccessAdapterTypeGUID = "AccessAdapterTypeGUID";
			public const string Access_Adapter_Serial_Number = "Access_Adapter_Serial_Number";
			public const string Network_Device_Connection_Note = "Network_Device_Connection_Note";
		}
	}
}
