/*
 * Names the CiscoDeviceInformationGroup table and its forty columns as constant strings, and
 * Fields lists all forty in declaration order. Callers reach a single column through Field or take
 * the whole set from Fields. The class holds no data or logic, so nothing here depends on call
 * order; each constant is fixed at build time and the array is built once when the type is first
 * used.
 */
#pragma warning disable 1591

namespace Unique.Lib.Model.Constant
{
   public static class CiscoDeviceInformationGroup
   {
		#region Table Name

		/// <summary>
		/// Being const, the value is copied into calling assemblies at build time; a rename here
		/// needs those callers rebuilt.
		/// </summary>
		public const string TableName = "CiscoDeviceInformationGroup";

		#endregion
		#region Fields

		public static class Field
		{
			public const string GUID = "GUID";
			public const string CiscoPhoneGuid = "CiscoPhoneGuid";
			public const string Device_Is_Enabled = "Device_Is_Enabled";
			/// <summary>
			/// Device_Is_Enabled and Device_Is_Trusted are two separate columns at Fields[2] and
			/// Fields[3].
			/// </summary>
			public const string Device_Is_Trusted = "Device_Is_Trusted";
			public const string Device_Name = "Device_Name";
			public const string Description = "Description";
			public const string DevicePoolGuid = "DevicePoolGuid";
			public const string CommonDeviceConfigurationGuid = "CommonDeviceConfigurationGuid";
			public const string SoftkeyTemplateGuid = "SoftkeyTemplateGuid";
			public const string CommonPhoneProfileGuid = "CommonPhoneProfileGuid";
			public const string CallingSearchSpaceGuid = "CallingSearchSpaceGuid";
			/// <summary>
			/// AARCallingSearchSpaceGuid is a column apart from CallingSearchSpaceGuid, declared
			/// right after it at Fields[11].
			/// </summary>
			public const string AARCallingSearchSpaceGuid = "AARCallingSearchSpaceGuid";
			public const string MediaResourceGroupListGuid = "MediaResourceGroupListGuid";
			/// <summary>
			/// UserHoldMohAudioSourceGuid comes before NetworkHoldMohAudioSourceGuid here, the
			/// reverse of the order in CiscoCtiRoutePoint.
			/// </summary>
			public const string UserHoldMohAudioSourceGuid = "UserHoldMohAudioSourceGuid";
			public const string NetworkHoldMohAudioSourceGuid = "NetworkHoldMohAudioSourceGuid";
			public const string LocationGuid = "LocationGuid";
			public const string AARGroupGuid = "AARGroupGuid";
			public const string UserLocaleGuid = "UserLocaleGuid";
			public const string NetworkLocaleGuid = "NetworkLocaleGuid";
			public const string Built_In_Bridge = "Built_In_Bridge";
			public const string Privacy = "Privacy";
			public const string Device_Mobility_Mode = "Device_Mobility_Mode";
			/// <summary>
			/// Owner and OwnerUserIdGuid are separate columns, at Fields[22] and Fields[23].
			/// </summary>
			public const string Owner = "Owner";
			/// <summary>
			/// Do not use this field unless you are certain that the DB has been updated. Use like <code>view.Get(Constant.CiscoDeviceInformationGroup.TableName, Constant.CiscoDeviceInformationGroup.Field.OwnerUserIdGuid)</code>
			/// </summary>
			public const string OwnerUserIdGuid = "OwnerUserIdGuid";
			public const string Phone_Personalization = "Phone_Personalization";
			public const string ServicesProvisioningGuid = "ServicesProvisioningGuid";
			public const string Phone_Load_Name = "Phone_Load_Name";
			public const string SingleButtonBargeGuid = "SingleButtonBargeGuid";
			public const string Join_Across_Lines = "Join_Across_Lines";
			/// <summary>
			/// Spelled User_Trusted_Relay_Point, which differs from the Use_Trusted_Relay_Point
			/// constant in CiscoCtiRoutePoint.
			/// </summary>
			public const string User_Trusted_Relay_Point = "User_Trusted_Relay_Point";
			/// <summary>
			/// The idle and busy BLF alert settings are two columns, Fields[30] and Fields[31].
			/// </summary>
			public const string BLF_Audible_Alert_Setting_Phone_Idle = "BLF_Audible_Alert_Setting_Phone_Idle";
			public const string BLF_Audible_Alert_Setting_Phone_Busy = "BLF_Audible_Alert_Setting_Phone_Busy";
			public const string Always_Use_Prime_Line = "Always_Use_Prime_Line";
			public const string Always_Use_Prime_Line_for_Voice_Message = "Always_Use_Prime_Line_for_Voice_Message";
			public const string GeolocationGuid = "GeolocationGuid";
			public const string Allow_Control_of_Device_from_CTI = "Allow_Control_of_Device_from_CTI";
			public const string Logged_Into_Hunt_Group = "Logged_Into_Hunt_Group";
			public const string Remote_Device = "Remote_Device";
			public const string Protected_Device = "Protected_Device";
			/// <summary>
			/// Require_Off_Premise_Location is the last column and the last entry in Fields, so
			/// Fields.Length is 40.
			/// </summary>
			public const string Require_Off_Premise_Location = "Require_Off_Premise_Location";
		}

		/// <summary>
		/// Built once on first use with the forty Field values in declaration order, Fields[0]
		/// "GUID" through Fields[39] "Require_Off_Premise_Location". It lists OwnerUserIdGuid at
		/// Fields[23] as well, so any code that walks Fields names that column too. A new constant
		/// in Field is not listed here unless added by hand, and readonly fixes only the reference,
		/// so a write into a slot is seen by every reader.
		/// </summary>
		public static readonly string[] Fields = new string[]
										{
											Field.GUID, 
											Field.CiscoPhoneGuid, 
											Field.Device_Is_Enabled, 
											Field.Device_Is_Trusted, 
											Field.Device_Name, 
											Field.Description, 
											Field.DevicePoolGuid, 
											Field.CommonDeviceConfigurationGuid, 
											Field.SoftkeyTemplateGuid, 
											Field.CommonPhoneProfileGuid, 
											Field.CallingSearchSpaceGuid, 
											Field.AARCallingSearchSpaceGuid, 
											Field.MediaResourceGroupListGuid, 
											Field.UserHoldMohAudioSourceGuid, 
											Field.NetworkHoldMohAudioSourceGuid, 
											Field.LocationGuid, 
											Field.AARGroupGuid, 
											Field.UserLocaleGuid, 
											Field.NetworkLocaleGuid, 
											Field.Built_In_Bridge, 
											Field.Privacy, 
											Field.Device_Mobility_Mode, 
											Field.Owner, 
											Field.OwnerUserIdGuid, 
											Field.Phone_Personalization, 
											Field.ServicesProvisioningGuid, 
											Field.Phone_Load_Name, 
											Field.SingleButtonBargeGuid, 
											Field.Join_Across_Lines, 
											Field.User_Trusted_Relay_Point, 
											Field.BLF_Audible_Alert_Setting_Phone_Idle, 
											Field.BLF_Audible_Alert_Setting_Phone_Busy, 
											Field.Always_Use_Prime_Line, 
											Field.Always_Use_Prime_Line_for_Voice_Message, 
											Field.GeolocationGuid, 
											Field.Allow_Control_of_Device_from_CTI, 
											Field.Logged_Into_Hunt_Group, 
											Field.Remote_Device, 
											Field.Protected_Device, 
											Field.Require_Off_Premise_Location
										};

		#endregion


	}
}
#pragma warning restore 1591
