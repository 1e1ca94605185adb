/*
 * Names the CiscoCtiRoutePoint table and its twenty-six columns as constant strings, with Fields
 * listing all twenty-six in declaration order for code that needs the full column set. The columns
 * run from identity and name columns through a block of GUID-suffixed columns to status columns
 * and five numbered misc columns. Only names live in this class, so a new column means adding both
 * a Field constant and an entry in the Fields array.
 */
#pragma warning disable 1591

namespace Unique.Lib.Model.Constant
{
   public static class CiscoCtiRoutePoint
   {
		#region Table Name

		public const string TableName = "CiscoCtiRoutePoint";

		#endregion
		#region Fields

		public static class Field
		{
			public const string GUID = "GUID";
			/// <summary>
			/// CUCMGUID precedes SwitchGUID here, the reverse of CiscoButtonSwitchView, so
			/// Fields[1] is "CUCMGUID" and Fields[2] is "SwitchGUID".
			/// </summary>
			public const string CUCMGUID = "CUCMGUID";
			public const string SwitchGUID = "SwitchGUID";
			public const string IP_Address = "IP_Address";
			public const string Device_Name = "Device_Name";
			public const string Description = "Description";
			public const string DevicePoolGuid = "DevicePoolGuid";
			public const string CommonDeviceConfigurationGuid = "CommonDeviceConfigurationGuid";
			public const string CallingSearchSpaceGuid = "CallingSearchSpaceGuid";
			public const string LocationGuid = "LocationGuid";
			public const string UserLocaleGuid = "UserLocaleGuid";
			public const string MediaResourceGroupListGuid = "MediaResourceGroupListGuid";
			public const string NetworkHoldMohAudioSourceGuid = "NetworkHoldMohAudioSourceGuid";
			public const string UserHoldMohAudioSourceGuid = "UserHoldMohAudioSourceGuid";
			/// <summary>
			/// This constant is spelled Use_Trusted_Relay_Point, while CiscoDeviceInformationGroup
			/// has User_Trusted_Relay_Point; each class's constant must be used for its own table.
			/// </summary>
			public const string Use_Trusted_Relay_Point = "Use_Trusted_Relay_Point";
			public const string CallingPartyTransformationCssGuid = "CallingPartyTransformationCssGuid";
			public const string GeolocationGuid = "GeolocationGuid";
			public const string Use_Device_Pool_Calling_Party_Transformation_CSS = "Use_Device_Pool_Calling_Party_Transformation_CSS";
			/// <summary>
			/// Sync_Status, Status_Date and Registration_Status are three separate columns at
			/// Fields[18] to Fields[20].
			/// </summary>
			public const string Sync_Status = "Sync_Status";
			public const string Status_Date = "Status_Date";
			public const string Registration_Status = "Registration_Status";
			/// <summary>
			/// The five misc columns use the prefix CTI_Miscellaneous_ and fill the last five
			/// slots, Fields[21] to Fields[25], so Fields.Length is 26.
			/// </summary>
			public const string CTI_Miscellaneous_1 = "CTI_Miscellaneous_1";
			public const string CTI_Miscellaneous_2 = "CTI_Miscellaneous_2";
			public const string CTI_Miscellaneous_3 = "CTI_Miscellaneous_3";
			public const string CTI_Miscellaneous_4 = "CTI_Miscellaneous_4";
			public const string CTI_Miscellaneous_5 = "CTI_Miscellaneous_5";
		}

		public static readonly string[] Fields = new string[]
										{
											Field.GUID, 
											Field.CUCMGUID, 
											Field.SwitchGUID, 
											Field.IP_Address, 
											Field.Device_Name, 
											Field.Description, 
											Field.DevicePoolGuid, 
											Field.CommonDeviceConfigurationGuid, 
											Field.CallingSearchSpaceGuid, 
											Field.LocationGuid, 
											Field.UserLocaleGuid, 
											Field.MediaResourceGroupListGuid, 
											Field.NetworkHoldMohAudioSourceGuid, 
											Field.UserHoldMohAudioSourceGuid, 
											Field.Use_Trusted_Relay_Point, 
											Field.CallingPartyTransformationCssGuid, 
											Field.GeolocationGuid, 
											Field.Use_Device_Pool_Calling_Party_Transformation_CSS, 
											Field.Sync_Status, 
											Field.Status_Date, 
											Field.Registration_Status, 
											Field.CTI_Miscellaneous_1, 
											Field.CTI_Miscellaneous_2, 
											Field.CTI_Miscellaneous_3, 
											Field.CTI_Miscellaneous_4, 
											Field.CTI_Miscellaneous_5
										};

		#endregion


	}
}
#pragma warning restore 1591
