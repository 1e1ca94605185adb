/*
 * Names the CiscoDevicePool table and its five columns as constants, with Fields in declaration
 * order.
 */
#pragma warning disable 1591

namespace Unique.Lib.Model.Constant
{
   public static class CiscoDevicePool
   {
		#region Table Name

		public const string TableName = "CiscoDevicePool";

		#endregion
		#region Fields

		public static class Field
		{
			public const string GUID = "GUID";
			public const string SwitchGUID = "SwitchGUID";
			/// <summary>
			/// Include_in_Sync and DevicePoolJSON sit between SwitchGUID and Device_Pool, so the
			/// Device_Pool column is Fields[4], the last entry.
			/// </summary>
			public const string Include_in_Sync = "Include_in_Sync";
			public const string DevicePoolJSON = "DevicePoolJSON";
			public const string Device_Pool = "Device_Pool";
		}

		public static readonly string[] Fields = new string[]
										{
											Field.GUID, 
											Field.SwitchGUID, 
											Field.Include_in_Sync, 
											Field.DevicePoolJSON, 
											Field.Device_Pool
										};

		#endregion


	}
}
#pragma warning restore 1591
