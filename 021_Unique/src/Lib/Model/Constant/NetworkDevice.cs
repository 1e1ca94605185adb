/*
 * Defines the table name and the 39 ordered column names of the NetworkDevice table. Fields lists
 * them for code that works over all columns, and Field gives one const per column with a value
 * equal to its name. The columns cover device identity and type, physical location, IP addressing,
 * firmware versions, SNMP access settings, discovery-protocol flags and location field masks.
 * Unlike the CALTETIX tables, there is no SwitchGUID column.
 */
namespace Unique.Lib.Model.Constant

{
	public static class NetworkDevice
	{
		/// <summary>
		/// The stored name equals the class name.
		/// </summary>
		public const string TableName = "NetworkDevice";

		/// <summary>
		/// This is static readonly, since arrays cannot be const. Its order matches Field:
		/// Fields[0] is GUID and Fields[38] is Location_Field_Mask_Regex.
		/// </summary>
		public static readonly string[] Fields = new string[]
		{
			"GUID",
			"DeviceTypeGUID",
			"Network_Device_Identifier",
			"Network_Device_Name",
			"Network_Device_MAC_Address",
			"Network_Device_Serial_Number",
			"SiteGUID",
			"BuildingGUID",
			"TerminalGUID",
			"Floor",
			"Room",
			"Cubicle",
			"Wing",
			"Latitude",
			"Longitude",
			"Elevation",
			"OrganizationGUID",
			"IP_Address",
			"Subnet_Mask",
			"Begin_IP_Range",
			"End_IP_Range",
			"Device_Version",
			"IOS_Version",
			"SNMP_Version",
			"SNMP_Community",
			"SNMP_User_Name",
			"SNMP_Authentication_Protocol",
			"SNMP_Authentication_Password",
			"SNMP_Privacy_Protocol",
			"SNMP_Privacy_Password",
			"IPv6_Address",
			"NPA_Network_Provider_Access",
			"LLDP_Link_Layer_Discovery_Protocol_Enabled",
			"PON_Passive_Optical_Network_Device_Type",
			"CDP_Cisco_Discovery_Protocol_Enabled",
			"Location_Field_Mask_Delimeter",
			"Location_Field_Mask_Spaces",
			"Location_Field_Mask_JSON",
			"Location_Field_Mask_Regex"
		};

		/// <summary>
		/// There are 39 consts, one per Fields entry, in the same order.
		/// </summary>
		public static class Field
		{
			public const string GUID = "GUID";
			/// <summary>
			/// The column is named DeviceTypeGUID, without the Network prefix that the
			/// NetworkDeviceType table name carries.
			/// </summary>
			public const string DeviceTypeGUID = "DeviceTypeGUID";
			public const string Network_Device_Identifier = "Network_Device_Identifier";
			public const string Network_Device_Name = "Network_Device_Name";
			public const string Network_Device_MAC_Address = "Network_Device_MAC_Address";
			public const string Network_Device_Serial_Number = "Network_Device_Serial_Number";
			/// <summary>
			/// From SiteGUID through Elevation the columns describe where the device sits, from
			/// site and building down to cubicle, plus coordinates.
			/// </summary>
			public const string SiteGUID = "SiteGUID";
			public const string BuildingGUID = "BuildingGUID";
			public const string TerminalGUID = "TerminalGUID";
			public const string Floor = "Floor";
			public const string Room = "Room";
			public const string Cubicle = "Cubicle";
			public const string Wing = "Wing";
			public const string Latitude = "Latitude";
			public const string Longitude = "Longitude";
			public const string Elevation = "Elevation";
			public const string OrganizationGUID = "OrganizationGUID";
			/// <summary>
			/// IP_Address, Subnet_Mask and the begin and end range are four separate columns, and
			/// IPv6_Address is stored further down on its own.
			/// </summary>
			public const string IP_Address = "IP_Address";
			public const string Subnet_Mask = "Subnet_Mask";
			public const string Begin_IP_Range = "Begin_IP_Range";
			public const string End_IP_Range = "End_IP_Range";
			public const string Device_Version = "Device_Version";
			public const string IOS_Version = "IOS_Version";
			/// <summary>
			/// The SNMP columns hold the version, community, user name, and the authentication and
			/// privacy protocol and password pairs as seven separate columns.
			/// </summary>
			public const string SNMP_Version = "SNMP_Version";
			public const string SNMP_Community = "SNMP_Community";
			public const string SNMP_User_Name = "SNMP_User_Name";
			public const string SNMP_Authentication_Protocol = "SNMP_Authentication_Protocol";
			public const string SNMP_Authentication_Password = "SNMP_Authentication_Password";
			public const string SNMP_Privacy_Protocol = "SNMP_Privacy_Protocol";
			public const string SNMP_Privacy_Password = "SNMP_Privacy_Password";
			public const string IPv6_Address = "IPv6_Address";
			/// <summary>
			/// These column names carry their spelled-out expansions inside the stored name, so use
			/// them exactly as written.
			/// </summary>
			public const string NPA_Network_Provider_Access = "NPA_Network_Provider_Access";
			public const string LLDP_Link_Layer_Discovery_Protocol_Enabled = "LLDP_Link_Layer_Discovery_Protocol_Enabled";
			public const string PON_Passive_Optical_Network_Device_Type = "PON_Passive_Optical_Network_Device_Type";
			public const string CDP_Cisco_Discovery_Protocol_Enabled = "CDP_Cisco_Discovery_Protocol_Enabled";
			/// <summary>
			/// The value is Location_Field_Mask_Delimeter as written. A caller must use this exact
			/// spelling for a name match to succeed.
			/// </summary>
			public const string Location_Field_Mask_Delimeter = "Location_Field_Mask_Delimeter";
			public const string Location_Field_Mask_Spaces = "Location_Field_Mask_Spaces";
			public const string Location_Field_Mask_JSON = "Location_Field_Mask_JSON";
			public const string Location_Field_Mask_Regex = "Location_Field_Mask_Regex";
		}
	}
}
