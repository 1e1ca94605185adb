/*
 * Names the CiscoCommonDeviceConfiguration table and its three columns, GUID, SwitchGUID and
 * Common_Device_Configuration, as constants, with Fields holding the three in that order.
 */
#pragma warning disable 1591

namespace Unique.Lib.Model.Constant
{
   public static class CiscoCommonDeviceConfiguration
   {
		#region Table Name

		public const string TableName = "CiscoCommonDeviceConfiguration";

		#endregion
		#region Fields

		public static class Field
		{
			public const string GUID = "GUID";
			public const string SwitchGUID = "SwitchGUID";
			public const string Common_Device_Configuration = "Common_Device_Configuration";
		}

		public static readonly string[] Fields = new string[]
										{
											Field.GUID, 
											Field.SwitchGUID, 
											Field.Common_Device_Configuration
										};

		#endregion


	}
}
#pragma warning restore 1591
