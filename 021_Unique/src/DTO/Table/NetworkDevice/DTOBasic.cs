/*
 * Maps one row of the NetworkDevice table to a flat object and adds three helpers around it.
 * DTOBasic carries two parallel sets of attributes, one from Unique.Utilities.DTO.Reflection and
 * one from Unique.Lib.NPoco, and both name the same table, key and column strings, so a column
 * rename must be made in both attributes of a property. Copy duplicates a row object,
 * Compare.IsMatch tests two row objects for equality property by property, and Query.GetHelper
 * hands out a new InstanceTableQuery typed on this DTO and SchemaName.
 */
namespace Unique.DTO.Table.NetworkDevice
{
	using System;

    using Unique.Utilities;
    using static Unique.Utilities.Extensions;

    using Unique.Utilities.DTO;
    using Unique.Utilities.DTO.Reflection;

    using Unique.Lib.NPoco;

    using Unique.CoreBase.DTO;

	#region DTOBasic

	/// <summary>
	/// The table name appears twice here and the key column "GUID" once more, and all three must
	/// agree with the Column attributes on the GUID property. As in NPoco, ExplicitColumns limits
	/// mapping to properties that carry a Column attribute, so a new property needs both Column
	/// attributes before it is read or written.
	/// </summary>
	[
	Serializable,
	Unique.Utilities.DTO.Reflection.TableOrView("NetworkDevice"),
	Unique.Lib.NPoco.TableName("NetworkDevice"),
	Unique.Lib.NPoco.PrimaryKey("GUID"),
	Unique.Lib.NPoco.ExplicitColumns
	]
	public class DTOBasic : IDTOBase, GUIDField
	{
		/// <summary>
		/// Marked as the key in both attribute sets, and it is the first thing IsMatch compares, so
		/// objects for different rows fail on the first check.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.PrimaryKey, Unique.Utilities.DTO.Reflection.Column("GUID"), Unique.Lib.NPoco.Column("GUID")]
		public System.Guid GUID { get; set; }

		[Unique.Utilities.DTO.Reflection.Column("DeviceTypeGUID"), Unique.Lib.NPoco.Column("DeviceTypeGUID")]
		public System.Guid DeviceTypeGUID { get; set; }

		/// <summary>
		/// The string in each Column attribute names the database column, not the property name,
		/// which drops the underscores (Network_Device_Identifier becomes NetworkDeviceIdentifier).
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column("Network_Device_Identifier"), Unique.Lib.NPoco.Column("Network_Device_Identifier")]
		public string NetworkDeviceIdentifier { get; set; }

		[Unique.Utilities.DTO.Reflection.Column("Network_Device_Name"), Unique.Lib.NPoco.Column("Network_Device_Name")]
		public string NetworkDeviceName { get; set; }

		[Unique.Utilities.DTO.Reflection.Column("Network_Device_MAC_Address"), Unique.Lib.NPoco.Column("Network_Device_MAC_Address")]
		public string NetworkDeviceMACAddress { get; set; }

		[Unique.Utilities.DTO.Reflection.Column("Network_Device_Serial_Number"), Unique.Lib.NPoco.Column("Network_Device_Serial_Number")]
		public string NetworkDeviceSerialNumber { get; set; }

		/// <summary>
		/// SiteGUID, BuildingGUID and TerminalGUID are nullable Guids. IsMatch treats two nulls as
		/// equal and null against any value as different.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column("SiteGUID"), Unique.Lib.NPoco.Column("SiteGUID")]
		public System.Guid? SiteGUID { get; set; }

		[Unique.Utilities.DTO.Reflection.Column("BuildingGUID"), Unique.Lib.NPoco.Column("BuildingGUID")]
		public System.Guid? BuildingGUID { get; set; }

		[Unique.Utilities.DTO.Reflection.Column("TerminalGUID"), Unique.Lib.NPoco.Column("TerminalGUID")]
		public System.Guid? TerminalGUID { get; set; }

		/// <summary>
		/// Floor, Room, Cubicle and Wing are free strings. IsMatch compares them by value, so an
		/// empty string and null count as different.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column("Floor"), Unique.Lib.NPoco.Column("Floor")]
		public string Floor { get; set; }

		[Unique.Utilities.DTO.Reflection.Column("Room"), Unique.Lib.NPoco.Column("Room")]
		public string Room { get; set; }

		[Unique.Utilities.DTO.Reflection.Column("Cubicle"), Unique.Lib.NPoco.Column("Cubicle")]
		public string Cubicle { get; set; }

		[Unique.Utilities.DTO.Reflection.Column("Wing"), Unique.Lib.NPoco.Column("Wing")]
		public string Wing { get; set; }

		/// <summary>
		/// Latitude, Longitude and Elevation are compared with == on double?, which is exact. 1.0
		/// and 1.0000000001 do not match, and NaN never equals itself, so an object holding NaN
		/// here fails IsMatch even against its own copy.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column("Latitude"), Unique.Lib.NPoco.Column("Latitude")]
		public double? Latitude { get; set; }

		[Unique.Utilities.DTO.Reflection.Column("Longitude"), Unique.Lib.NPoco.Column("Longitude")]
		public double? Longitude { get; set; }

		[Unique.Utilities.DTO.Reflection.Column("Elevation"), Unique.Lib.NPoco.Column("Elevation")]
		public double? Elevation { get; set; }

		[Unique.Utilities.DTO.Reflection.Column("OrganizationGUID"), Unique.Lib.NPoco.Column("OrganizationGUID")]
		public System.Guid? OrganizationGUID { get; set; }

		[Unique.Utilities.DTO.Reflection.Column("IP_Address"), Unique.Lib.NPoco.Column("IP_Address")]
		public string IPAddress { get; set; }

		[Unique.Utilities.DTO.Reflection.Column("Subnet_Mask"), Unique.Lib.NPoco.Column("Subnet_Mask")]
		public string SubnetMask { get; set; }

		[Unique.Utilities.DTO.Reflection.Column("Begin_IP_Range"), Unique.Lib.NPoco.Column("Begin_IP_Range")]
		public string BeginIPRange { get; set; }

		[Unique.Utilities.DTO.Reflection.Column("End_IP_Range"), Unique.Lib.NPoco.Column("End_IP_Range")]
		public string EndIPRange { get; set; }

		[Unique.Utilities.DTO.Reflection.Column("Device_Version"), Unique.Lib.NPoco.Column("Device_Version")]
		public string DeviceVersion { get; set; }

		[Unique.Utilities.DTO.Reflection.Column("IOS_Version"), Unique.Lib.NPoco.Column("IOS_Version")]
		public string IOSVersion { get; set; }

		/// <summary>
		/// SNMPVersion is a nullable int, while the two protocol columns below are non-nullable
		/// bytes.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column("SNMP_Version"), Unique.Lib.NPoco.Column("SNMP_Version")]
		public int? SNMPVersion { get; set; }

		[Unique.Utilities.DTO.Reflection.Column("SNMP_Community"), Unique.Lib.NPoco.Column("SNMP_Community")]
		public string SNMPCommunity { get; set; }

		[Unique.Utilities.DTO.Reflection.Column("SNMP_User_Name"), Unique.Lib.NPoco.Column("SNMP_User_Name")]
		public string SNMPUserName { get; set; }

		/// <summary>
		/// This is a non-nullable byte, so a new object holds 0 until it is set, and stored values
		/// must fit 0 to 255.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column("SNMP_Authentication_Protocol"), Unique.Lib.NPoco.Column("SNMP_Authentication_Protocol")]
		public byte SNMPAuthenticationProtocol { get; set; }

		[Unique.Utilities.DTO.Reflection.Column("SNMP_Authentication_Password"), Unique.Lib.NPoco.Column("SNMP_Authentication_Password")]
		public string SNMPAuthenticationPassword { get; set; }

		[Unique.Utilities.DTO.Reflection.Column("SNMP_Privacy_Protocol"), Unique.Lib.NPoco.Column("SNMP_Privacy_Protocol")]
		public byte SNMPPrivacyProtocol { get; set; }

		[Unique.Utilities.DTO.Reflection.Column("SNMP_Privacy_Password"), Unique.Lib.NPoco.Column("SNMP_Privacy_Password")]
		public string SNMPPrivacyPassword { get; set; }

		[Unique.Utilities.DTO.Reflection.Column("IPv6_Address"), Unique.Lib.NPoco.Column("IPv6_Address")]
		public string IPv6Address { get; set; }

		[Unique.Utilities.DTO.Reflection.Column("NPA_Network_Provider_Access"), Unique.Lib.NPoco.Column("NPA_Network_Provider_Access")]
		public string NPANetworkProviderAccess { get; set; }

		/// <summary>
		/// The LLDP and CDP flags are non-nullable bools, so they default to false on a new object.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column("LLDP_Link_Layer_Discovery_Protocol_Enabled"), Unique.Lib.NPoco.Column("LLDP_Link_Layer_Discovery_Protocol_Enabled")]
		public bool LLDPLinkLayerDiscoveryProtocolEnabled { get; set; }

		[Unique.Utilities.DTO.Reflection.Column("PON_Passive_Optical_Network_Device_Type"), Unique.Lib.NPoco.Column("PON_Passive_Optical_Network_Device_Type")]
		public string PONPassiveOpticalNetworkDeviceType { get; set; }

		[Unique.Utilities.DTO.Reflection.Column("CDP_Cisco_Discovery_Protocol_Enabled"), Unique.Lib.NPoco.Column("CDP_Cisco_Discovery_Protocol_Enabled")]
		public bool CDPCiscoDiscoveryProtocolEnabled { get; set; }

		/// <summary>
		/// All four Location_Field_Mask columns are kept as raw values. Nothing here parses the
		/// JSON or compiles the regex, and LocationFieldMaskSpaces is nullable.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column("Location_Field_Mask_Delimeter"), Unique.Lib.NPoco.Column("Location_Field_Mask_Delimeter")]
		public string LocationFieldMaskDelimeter { get; set; }

		[Unique.Utilities.DTO.Reflection.Column("Location_Field_Mask_Spaces"), Unique.Lib.NPoco.Column("Location_Field_Mask_Spaces")]
		public int? LocationFieldMaskSpaces { get; set; }

		[Unique.Utilities.DTO.Reflection.Column("Location_Field_Mask_JSON"), Unique.Lib.NPoco.Column("Location_Field_Mask_JSON")]
		public string LocationFieldMaskJSON { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Location_Field_Mask_Regex"), Unique.Lib.NPoco.Column("Location_Field_Mask_Regex")]
        public string LocationFieldMaskRegex { get; set; }

        /// <summary>
        /// MemberwiseClone makes a shallow copy. Every property here is a value type, a nullable
        /// value type or an immutable string, so setting a property on the copy never changes the
        /// original.
        /// </summary>
        public DTOBasic Copy ()
		{
			return (DTOBasic) this.MemberwiseClone();
        }
}
	#endregion // DTOBasic

	/// <summary>
	/// Compare has no state and holds only the static IsMatch.
	/// </summary>
	public class Compare
	{
		#region IsMatch

		/// <summary>
		/// Compares all 39 properties in declaration order and returns false at the first
		/// difference, or true only if every one matches. Strings use ordinal, case-sensitive
		/// equality, so "Core" and "core" differ. The SNMP passwords are included, so two objects
		/// that differ only in credentials do not match. Passing null for either argument throws
		/// NullReferenceException on the first line.
		/// </summary>
		public static bool IsMatch (DTOBasic first, DTOBasic second) { 
			if (first.GUID != second.GUID) return false;
			if (first.DeviceTypeGUID != second.DeviceTypeGUID) return false;
			if (first.NetworkDeviceIdentifier != second.NetworkDeviceIdentifier) return false;
			if (first.NetworkDeviceName != second.NetworkDeviceName) return false;
			if (first.NetworkDeviceMACAddress != second.NetworkDeviceMACAddress) return false;
			if (first.NetworkDeviceSerialNumber != second.NetworkDeviceSerialNumber) return false;
			if (first.SiteGUID != second.SiteGUID) return false;
			if (first.BuildingGUID != second.BuildingGUID) return false;
			if (first.TerminalGUID != second.TerminalGUID) return false;
			if (first.Floor != second.Floor) return false;
			if (first.Room != second.Room) return false;
			if (first.Cubicle != second.Cubicle) return false;
			if (first.Wing != second.Wing) return false;
			if (first.Latitude != second.Latitude) return false;
			if (first.Longitude != second.Longitude) return false;
			if (first.Elevation != second.Elevation) return false;
			if (first.OrganizationGUID != second.OrganizationGUID) return false;
			if (first.IPAddress != second.IPAddress) return false;
			if (first.SubnetMask != second.SubnetMask) return false;
			if (first.BeginIPRange != second.BeginIPRange) return false;
			if (first.EndIPRange != second.EndIPRange) return false;
			if (first.DeviceVersion != second.DeviceVersion) return false;
			if (first.IOSVersion != second.IOSVersion) return false;
			if (first.SNMPVersion != second.SNMPVersion) return false;
			if (first.SNMPCommunity != second.SNMPCommunity) return false;
			if (first.SNMPUserName != second.SNMPUserName) return false;
			if (first.SNMPAuthenticationProtocol != second.SNMPAuthenticationProtocol) return false;
			if (first.SNMPAuthenticationPassword != second.SNMPAuthenticationPassword) return false;
			if (first.SNMPPrivacyProtocol != second.SNMPPrivacyProtocol) return false;
			if (first.SNMPPrivacyPassword != second.SNMPPrivacyPassword) return false;
			if (first.IPv6Address != second.IPv6Address) return false;
			if (first.NPANetworkProviderAccess != second.NPANetworkProviderAccess) return false;
			if (first.LLDPLinkLayerDiscoveryProtocolEnabled != second.LLDPLinkLayerDiscoveryProtocolEnabled) return false;
			if (first.PONPassiveOpticalNetworkDeviceType != second.PONPassiveOpticalNetworkDeviceType) return false;
			if (first.CDPCiscoDiscoveryProtocolEnabled != second.CDPCiscoDiscoveryProtocolEnabled) return false;
			if (first.LocationFieldMaskDelimeter != second.LocationFieldMaskDelimeter) return false;
			if (first.LocationFieldMaskSpaces != second.LocationFieldMaskSpaces) return false;
			if (first.LocationFieldMaskJSON != second.LocationFieldMaskJSON) return false;
			if (first.LocationFieldMaskRegex != second.LocationFieldMaskRegex) return false;
			return true;
		}
		#endregion // IsMatch
	}

    /// <summary>
    /// Query inherits everything from CommonTableQuery&lt;DTOBasic&gt; and adds only GetHelper.
    /// </summary>
    public class Query : Unique.CoreBase.Root.DAOCore.DAODataCommand.CommonTableQuery<DTOBasic>
    {
    	#region GetHelper

    	/// <summary>
    	/// Each call builds a new InstanceTableQuery, so callers never share a helper instance
    	/// through this method.
    	/// </summary>
    	public static Unique.CoreBase.Root.DAOCore.DAODataCommand.InstanceTableQuery<DTOBasic, SchemaName> GetHelper ()
        {
            return new Unique.CoreBase.Root.DAOCore.DAODataCommand.InstanceTableQuery<DTOBasic, SchemaName>();
		}        

        #endregion // GetHelper
    }
}
