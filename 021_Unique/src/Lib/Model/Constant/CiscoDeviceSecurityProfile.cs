/*
 * Names the CiscoDeviceSecurityProfile table and its three columns, GUID, SwitchGUID and
 * Device_Security_Profile, as constants, with Fields holding the three in that order.
 */
#pragma warning disable 1591

namespace Unique.Lib.Model.Constant
{
   public static class CiscoDeviceSecurityProfile
   {
		#region Table Name

		public const string TableName = "CiscoDeviceSecurityProfile";

		#endregion
		#region Fields

		public static class Field
		{
			public const string GUID = "GUID";
			public const string SwitchGUID = "SwitchGUID";
			public const string Device_Security_Profile = "Device_Security_Profile";
		}

		public static readonly string[] Fields = new string[]
										{
											Field.GUID, 
											Field.SwitchGUID, 
											Field.Device_Security_Profile
										};

		#endregion


	}
}
#pragma warning restore 1591
