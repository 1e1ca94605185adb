/*
 * Names the CiscoCommonPhoneProfile table and its three columns, GUID, SwitchGUID and
 * Common_Phone_Profile, as constants, with Fields listing the same three in order.
 */
#pragma warning disable 1591

namespace Unique.Lib.Model.Constant
{
   public static class CiscoCommonPhoneProfile
   {
		#region Table Name

		public const string TableName = "CiscoCommonPhoneProfile";

		#endregion
		#region Fields

		public static class Field
		{
			public const string GUID = "GUID";
			public const string SwitchGUID = "SwitchGUID";
			public const string Common_Phone_Profile = "Common_Phone_Profile";
		}

		public static readonly string[] Fields = new string[]
										{
											Field.GUID, 
											Field.SwitchGUID, 
											Field.Common_Phone_Profile
										};

		#endregion


	}
}
#pragma warning restore 1591
