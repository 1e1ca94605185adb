/*
 * Names the CiscoExtensionMobilityLogin table and its eleven columns as constants, with Fields
 * holding the eleven in declaration order.
 */
#pragma warning disable 1591

namespace Unique.Lib.Model.Constant
{
   public static class CiscoExtensionMobilityLogin
   {
		#region Table Name

		public const string TableName = "CiscoExtensionMobilityLogin";

		#endregion
		#region Fields

		public static class Field
		{
			public const string GUID = "GUID";
			public const string SwitchGUID = "SwitchGUID";
			/// <summary>
			/// The phone GUID columns come as physical set then profile, but the Cucm GUID columns
			/// come as profile then physical set, so Fields[2] is "PhysicalSetCiscoPhoneGuid" and
			/// Fields[4] is "ProfileCucmGuid".
			/// </summary>
			public const string PhysicalSetCiscoPhoneGuid = "PhysicalSetCiscoPhoneGuid";
			public const string ProfileCiscoPhoneGuid = "ProfileCiscoPhoneGuid";
			public const string ProfileCucmGuid = "ProfileCucmGuid";
			public const string PhysicalSetCucmGuid = "PhysicalSetCucmGuid";
			public const string CurrentUserOwnerGuid = "CurrentUserOwnerGuid";
			public const string LastUserOwnerGuid = "LastUserOwnerGuid";
			/// <summary>
			/// The two CucmGuidString columns are separate from the OwnerGuid columns before them
			/// and end in String.
			/// </summary>
			public const string CurrentUserCucmGuidString = "CurrentUserCucmGuidString";
			public const string LastUserCucmGuidString = "LastUserCucmGuidString";
			public const string LoginDate = "LoginDate";
		}

		public static readonly string[] Fields = new string[]
										{
											Field.GUID, 
											Field.SwitchGUID, 
											Field.PhysicalSetCiscoPhoneGuid, 
											Field.ProfileCiscoPhoneGuid, 
											Field.ProfileCucmGuid, 
											Field.PhysicalSetCucmGuid, 
											Field.CurrentUserOwnerGuid, 
											Field.LastUserOwnerGuid, 
											Field.CurrentUserCucmGuidString, 
											Field.LastUserCucmGuidString, 
											Field.LoginDate
										};

		#endregion


	}
}
#pragma warning restore 1591
