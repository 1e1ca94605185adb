/*
 * Holds the NetworkDeviceConnectionPath table name and its four ordered column names, mirrored in
 * Field.
 */
namespace Unique.Lib.Model.Constant

{
	public static class NetworkDeviceConnectionPath
	{
		public const string TableName = "NetworkDeviceConnectionPath";

		/// <summary>
		/// Connection_Sequence sits between the two GUID references in this order.
		/// </summary>
		public static readonly string[] Fields = new string[]
		{
			"GUID",
			"NetworkDeviceConnectionGUID",
			"Connection_Sequence",
			"ConnectionPathGUID"
		};

		public static class Field
		{
			public const string GUID = "GUID";
			public const string NetworkDeviceConnectionGUID = "NetworkDeviceConnectionGUID";
			public const string Connection_Sequence = "Connection_Sequence";
			public const string ConnectionPathGUID = "ConnectionPathGUID";
		}
	}
}
