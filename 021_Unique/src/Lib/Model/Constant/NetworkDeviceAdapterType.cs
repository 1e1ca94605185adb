/*
 * Holds the NetworkDeviceAdapterType table name and its four column names, in matching order in
 * Fields and Field.
 */
namespace Unique.Lib.Model.Constant

{
	public static class NetworkDeviceAdapterType
	{
		public const string TableName = "NetworkDeviceAdapterType";

		/// <summary>
		/// Two of the four columns are GUID references, MediaTypeGUID and WANPortTypeGUID.
		/// </summary>
		public static readonly string[] Fields = new string[]
		{
			"GUID",
			"Network_Device_Adapter_Type",
			"MediaTypeGUID",
			"WANPortTypeGUID"
		};

		public static class Field
		{
			public const string GUID = "GUID";
			public const string Network_Device_Adapter_Type = "Network_Device_Adapter_Type";
			public const string MediaTypeGUID = "MediaTypeGUID";
			public const string WANPortTypeGUID = "WANPortTypeGUID";
		}
	}
}
