/*
 * Names the columns of the NetworkDevice table in two parallel forms: SchemaDef holds them as
 * constants, and SchemaName returns them from instance methods, bare or prefixed with
 * "NetworkDevice.". Neither class holds state, so SchemaName's methods can be called in any order
 * on any instance. The SchemaName methods hard-code their own literals instead of reading
 * SchemaDef. Each column's text therefore appears three times (the constant, the bare literal and
 * the prefixed literal), and a rename must change all three. Returned names carry no quoting or
 * escaping and go into SQL text as given.
 */
using Unique.DTO;
using Unique.Utilities;
using Unique.CoreBase;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;
using System.Linq.Expressions;
using System.Runtime.CompilerServices;

namespace Unique.DTO.Table.NetworkDevice
{
    /// <summary>
    /// Column names of NetworkDevice as constants, usable in attributes and switch cases where a
    /// method call is not allowed. Each name is "Fd" plus the column name with its underscores
    /// removed. Because C# inlines const values into callers, a change here only reaches other
    /// assemblies after they are rebuilt.
    /// </summary>
    public class SchemaDef
    {
        /// <summary>
        /// Must equal TableOrViewName() in SchemaName and the prefix used by every qualified name
        /// below.
        /// </summary>
        public const string TableOrViewName = "NetworkDevice";

        /// <summary>
        /// SchemaDef has no prefixed constants. Joining TableOrViewName + "." + FdGUID gives
        /// "NetworkDevice.GUID", the same text as FnGUID(true).
        /// </summary>
        public const string FdGUID = "GUID";
        /// <summary>
        /// Key columns ending in GUID contain no underscore, so the constant name is simply "Fd"
        /// plus the column name.
        /// </summary>
        public const string FdDeviceTypeGUID = "DeviceTypeGUID";
        /// <summary>
        /// Underscored columns drop their underscores in the constant name:
        /// "Network_Device_Identifier" becomes FdNetworkDeviceIdentifier, so a constant can be
        /// found from its column by stripping underscores.
        /// </summary>
        public const string FdNetworkDeviceIdentifier = "Network_Device_Identifier";
        public const string FdNetworkDeviceName = "Network_Device_Name";
        public const string FdNetworkDeviceMACAddress = "Network_Device_MAC_Address";
        public const string FdNetworkDeviceSerialNumber = "Network_Device_Serial_Number";
        public const string FdSiteGUID = "SiteGUID";
        public const string FdBuildingGUID = "BuildingGUID";
        public const string FdTerminalGUID = "TerminalGUID";
        /// <summary>
        /// Floor, Room, Cubicle and Wing are single words, so their constant, bare and prefixed
        /// texts differ only by the "NetworkDevice." prefix.
        /// </summary>
        public const string FdFloor = "Floor";
        public const string FdRoom = "Room";
        public const string FdCubicle = "Cubicle";
        public const string FdWing = "Wing";
        /// <summary>
        /// Latitude, Longitude and Elevation appear in the same order in SchemaName, and the order
        /// of the constants has no effect on any query.
        /// </summary>
        public const string FdLatitude = "Latitude";
        public const string FdLongitude = "Longitude";
        public const string FdElevation = "Elevation";
        public const string FdOrganizationGUID = "OrganizationGUID";
        /// <summary>
        /// IP_Address and IPv6_Address are separate columns, so a lookup by address in either form
        /// needs both names.
        /// </summary>
        public const string FdIPAddress = "IP_Address";
        public const string FdSubnetMask = "Subnet_Mask";
        public const string FdBeginIPRange = "Begin_IP_Range";
        public const string FdEndIPRange = "End_IP_Range";
        public const string FdDeviceVersion = "Device_Version";
        public const string FdIOSVersion = "IOS_Version";
        /// <summary>
        /// The seven SNMP_ columns, from SNMP_Version to SNMP_Privacy_Password, are only named
        /// here; nothing in this file reads or handles their values.
        /// </summary>
        public const string FdSNMPVersion = "SNMP_Version";
        public const string FdSNMPCommunity = "SNMP_Community";
        public const string FdSNMPUserName = "SNMP_User_Name";
        public const string FdSNMPAuthenticationProtocol = "SNMP_Authentication_Protocol";
        public const string FdSNMPAuthenticationPassword = "SNMP_Authentication_Password";
        public const string FdSNMPPrivacyProtocol = "SNMP_Privacy_Protocol";
        public const string FdSNMPPrivacyPassword = "SNMP_Privacy_Password";
        public const string FdIPv6Address = "IPv6_Address";
        /// <summary>
        /// Acronym-led columns keep both the acronym and the spelled-out words, so
        /// NPA_Network_Provider_Access becomes FdNPANetworkProviderAccess.
        /// </summary>
        public const string FdNPANetworkProviderAccess = "NPA_Network_Provider_Access";
        public const string FdLLDPLinkLayerDiscoveryProtocolEnabled = "LLDP_Link_Layer_Discovery_Protocol_Enabled";
        public const string FdPONPassiveOpticalNetworkDeviceType = "PON_Passive_Optical_Network_Device_Type";
        public const string FdCDPCiscoDiscoveryProtocolEnabled = "CDP_Cisco_Discovery_Protocol_Enabled";
        /// <summary>
        /// The text must match the stored column name character for character, as it does in
        /// FnLocationFieldMaskDelimeter.
        /// </summary>
        public const string FdLocationFieldMaskDelimeter = "Location_Field_Mask_Delimeter";
        public const string FdLocationFieldMaskSpaces = "Location_Field_Mask_Spaces";
        /// <summary>
        /// JSON keeps its upper case in both the constant and the method name, as SNMP, IOS and IP
        /// do.
        /// </summary>
        public const string FdLocationFieldMaskJSON = "Location_Field_Mask_JSON";
        public const string FdLocationFieldMaskRegex = "Location_Field_Mask_Regex";
    }

    /// <summary>
    /// Runtime counterpart of SchemaDef. SchemaName, not SchemaDef, is the type handed to
    /// InstanceTableQuery in the NetworkDevicePort and NumberPlanListing code, so a query helper
    /// for this table would need these methods. Each method is "Fn" plus the column name without
    /// underscores. Each returns the bare name, or the name with a "NetworkDevice." prefix when
    /// includeTableName is true.
    /// </summary>
    public class SchemaName
    {
        /// <summary>
        /// Same text as SchemaDef.TableOrViewName. Changing one without the other makes bare and
        /// prefixed names point at different tables.
        /// </summary>
        public string TableOrViewName() { return ("NetworkDevice"); }

        /// <summary>
        /// GUID also exists in NetworkDevicePort, so pass true in joins. FnGUID(true) gives
        /// "NetworkDevice.GUID", while FnGUID() gives "GUID", which SQL rejects as ambiguous once
        /// both tables are in scope.
        /// </summary>
        public string FnGUID(bool includeTableName = false)
        {
            // The literal is written out here rather than taken from SchemaDef.FdGUID, so this
            // text and the constant must be edited together.
            string fieldName = "GUID";
            // The prefixed form is a second full copy of the name, not built from
            // TableOrViewName(), so it too must change on a rename.
            if (includeTableName)
                fieldName = "NetworkDevice.GUID";
            // Returned as is; a caller that needs brackets or quotes around the name adds them
            // itself.
            return fieldName;
        }
        /// <summary>
        /// The default of false means a call with no argument returns the bare name, and
        /// FnDeviceTypeGUID(true) gives "NetworkDevice.DeviceTypeGUID". The same shape, a literal
        /// plus a prefixed literal, repeats in every method below.
        /// </summary>
        public string FnDeviceTypeGUID(bool includeTableName = false)
        {
            string fieldName = "DeviceTypeGUID";
            if (includeTableName)
                fieldName = "NetworkDevice.DeviceTypeGUID";
            return fieldName;
        }
        /// <summary>
        /// The Network_Device_ columns repeat the table's words, giving prefixed names such as
        /// "NetworkDevice.Network_Device_Identifier". The bare form is enough when NetworkDevice is
        /// the only table in the statement.
        /// </summary>
        public string FnNetworkDeviceIdentifier(bool includeTableName = false)
        {
            string fieldName = "Network_Device_Identifier";
            if (includeTableName)
                fieldName = "NetworkDevice.Network_Device_Identifier";
            return fieldName;
        }
        public string FnNetworkDeviceName(bool includeTableName = false)
        {
            string fieldName = "Network_Device_Name";
            if (includeTableName)
                fieldName = "NetworkDevice.Network_Device_Name";
            return fieldName;
        }
        public string FnNetworkDeviceMACAddress(bool includeTableName = false)
        {
            string fieldName = "Network_Device_MAC_Address";
            if (includeTableName)
                fieldName = "NetworkDevice.Network_Device_MAC_Address";
            return fieldName;
        }
        public string FnNetworkDeviceSerialNumber(bool includeTableName = false)
        {
            string fieldName = "Network_Device_Serial_Number";
            if (includeTableName)
                fieldName = "NetworkDevice.Network_Device_Serial_Number";
            return fieldName;
        }
        /// <summary>
        /// Pass true whenever another table in the same statement may have a column named SiteGUID,
        /// because the bare name is then ambiguous in SQL.
        /// </summary>
        public string FnSiteGUID(bool includeTableName = false)
        {
            string fieldName = "SiteGUID";
            if (includeTableName)
                fieldName = "NetworkDevice.SiteGUID";
            return fieldName;
        }
        public string FnBuildingGUID(bool includeTableName = false)
        {
            string fieldName = "BuildingGUID";
            if (includeTableName)
                fieldName = "NetworkDevice.BuildingGUID";
            return fieldName;
        }
        public string FnTerminalGUID(bool includeTableName = false)
        {
            string fieldName = "TerminalGUID";
            if (includeTableName)
                fieldName = "NetworkDevice.TerminalGUID";
            return fieldName;
        }
        /// <summary>
        /// Short, common names such as Floor and Room are the most likely to clash in a join, and
        /// the prefixed form "NetworkDevice.Floor" keeps them tied to this table there.
        /// </summary>
        public string FnFloor(bool includeTableName = false)
        {
            string fieldName = "Floor";
            if (includeTableName)
                fieldName = "NetworkDevice.Floor";
            return fieldName;
        }
        public string FnRoom(bool includeTableName = false)
        {
            string fieldName = "Room";
            if (includeTableName)
                fieldName = "NetworkDevice.Room";
            return fieldName;
        }
        public string FnCubicle(bool includeTableName = false)
        {
            string fieldName = "Cubicle";
            if (includeTableName)
                fieldName = "NetworkDevice.Cubicle";
            return fieldName;
        }
        public string FnWing(bool includeTableName = false)
        {
            string fieldName = "Wing";
            if (includeTableName)
                fieldName = "NetworkDevice.Wing";
            return fieldName;
        }
        /// <summary>
        /// These methods only name the coordinate columns; no format or range of the values is
        /// checked here.
        /// </summary>
        public string FnLatitude(bool includeTableName = false)
        {
            string fieldName = "Latitude";
            if (includeTableName)
                fieldName = "NetworkDevice.Latitude";
            return fieldName;
        }
        public string FnLongitude(bool includeTableName = false)
        {
            string fieldName = "Longitude";
            if (includeTableName)
                fieldName = "NetworkDevice.Longitude";
            return fieldName;
        }
        public string FnElevation(bool includeTableName = false)
        {
            string fieldName = "Elevation";
            if (includeTableName)
                fieldName = "NetworkDevice.Elevation";
            return fieldName;
        }
        public string FnOrganizationGUID(bool includeTableName = false)
        {
            string fieldName = "OrganizationGUID";
            if (includeTableName)
                fieldName = "NetworkDevice.OrganizationGUID";
            return fieldName;
        }
        /// <summary>
        /// Only names the column. No address parsing or validation happens here.
        /// </summary>
        public string FnIPAddress(bool includeTableName = false)
        {
            string fieldName = "IP_Address";
            if (includeTableName)
                fieldName = "NetworkDevice.IP_Address";
            return fieldName;
        }
        /// <summary>
        /// Subnet_Mask is its own column, apart from IP_Address and the two range columns, and this
        /// method names it and nothing more.
        /// </summary>
        public string FnSubnetMask(bool includeTableName = false)
        {
            string fieldName = "Subnet_Mask";
            if (includeTableName)
                fieldName = "NetworkDevice.Subnet_Mask";
            return fieldName;
        }
        /// <summary>
        /// A range lives in two columns, Begin_IP_Range and End_IP_Range, so a filter on the range
        /// needs both this and FnEndIPRange.
        /// </summary>
        public string FnBeginIPRange(bool includeTableName = false)
        {
            string fieldName = "Begin_IP_Range";
            if (includeTableName)
                fieldName = "NetworkDevice.Begin_IP_Range";
            return fieldName;
        }
        /// <summary>
        /// Ends the range begun by FnBeginIPRange; with includeTableName true it gives
        /// "NetworkDevice.End_IP_Range".
        /// </summary>
        public string FnEndIPRange(bool includeTableName = false)
        {
            string fieldName = "End_IP_Range";
            if (includeTableName)
                fieldName = "NetworkDevice.End_IP_Range";
            return fieldName;
        }
        /// <summary>
        /// Device_Version and IOS_Version (next) are separate columns, each with its own constant
        /// and method.
        /// </summary>
        public string FnDeviceVersion(bool includeTableName = false)
        {
            string fieldName = "Device_Version";
            if (includeTableName)
                fieldName = "NetworkDevice.Device_Version";
            return fieldName;
        }
        public string FnIOSVersion(bool includeTableName = false)
        {
            string fieldName = "IOS_Version";
            if (includeTableName)
                fieldName = "NetworkDevice.IOS_Version";
            return fieldName;
        }
        /// <summary>
        /// The SNMP_ methods follow the same rule: FnSNMPUserName(true) gives
        /// "NetworkDevice.SNMP_User_Name", keeping the underscores in the returned text and
        /// dropping them only from the method name.
        /// </summary>
        public string FnSNMPVersion(bool includeTableName = false)
        {
            string fieldName = "SNMP_Version";
            if (includeTableName)
                fieldName = "NetworkDevice.SNMP_Version";
            return fieldName;
        }
        public string FnSNMPCommunity(bool includeTableName = false)
        {
            string fieldName = "SNMP_Community";
            if (includeTableName)
                fieldName = "NetworkDevice.SNMP_Community";
            return fieldName;
        }
        public string FnSNMPUserName(bool includeTableName = false)
        {
            string fieldName = "SNMP_User_Name";
            if (includeTableName)
                fieldName = "NetworkDevice.SNMP_User_Name";
            return fieldName;
        }
        /// <summary>
        /// Authentication and privacy each have a protocol column and a password column, four
        /// methods in all, each naming one column on its own.
        /// </summary>
        public string FnSNMPAuthenticationProtocol(bool includeTableName = false)
        {
            string fieldName = "SNMP_Authentication_Protocol";
            if (includeTableName)
                fieldName = "NetworkDevice.SNMP_Authentication_Protocol";
            return fieldName;
        }
        /// <summary>
        /// Returns only the column name; no password value passes through this method.
        /// </summary>
        public string FnSNMPAuthenticationPassword(bool includeTableName = false)
        {
            string fieldName = "SNMP_Authentication_Password";
            if (includeTableName)
                fieldName = "NetworkDevice.SNMP_Authentication_Password";
            return fieldName;
        }
        public string FnSNMPPrivacyProtocol(bool includeTableName = false)
        {
            string fieldName = "SNMP_Privacy_Protocol";
            if (includeTableName)
                fieldName = "NetworkDevice.SNMP_Privacy_Protocol";
            return fieldName;
        }
        public string FnSNMPPrivacyPassword(bool includeTableName = false)
        {
            string fieldName = "SNMP_Privacy_Password";
            if (includeTableName)
                fieldName = "NetworkDevice.SNMP_Privacy_Password";
            return fieldName;
        }
        /// <summary>
        /// IPv6_Address keeps its mixed case, so the bare name is "IPv6_Address" and the prefixed
        /// one "NetworkDevice.IPv6_Address".
        /// </summary>
        public string FnIPv6Address(bool includeTableName = false)
        {
            string fieldName = "IPv6_Address";
            if (includeTableName)
                fieldName = "NetworkDevice.IPv6_Address";
            return fieldName;
        }
        /// <summary>
        /// FnNPANetworkProviderAccess(true) gives "NetworkDevice.NPA_Network_Provider_Access"; the
        /// acronym and its words both stay in the text.
        /// </summary>
        public string FnNPANetworkProviderAccess(bool includeTableName = false)
        {
            string fieldName = "NPA_Network_Provider_Access";
            if (includeTableName)
                fieldName = "NetworkDevice.NPA_Network_Provider_Access";
            return fieldName;
        }
        /// <summary>
        /// Long names follow the same rule. "LLDP_Link_Layer_Discovery_Protocol_Enabled" loses its
        /// underscores to become FnLLDPLinkLayerDiscoveryProtocolEnabled, and new columns should
        /// follow that pattern so the constant and the method can be found from the column name.
        /// </summary>
        public string FnLLDPLinkLayerDiscoveryProtocolEnabled(bool includeTableName = false)
        {
            string fieldName = "LLDP_Link_Layer_Discovery_Protocol_Enabled";
            if (includeTableName)
                fieldName = "NetworkDevice.LLDP_Link_Layer_Discovery_Protocol_Enabled";
            return fieldName;
        }
        /// <summary>
        /// FnPONPassiveOpticalNetworkDeviceType(true) gives
        /// "NetworkDevice.PON_Passive_Optical_Network_Device_Type".
        /// </summary>
        public string FnPONPassiveOpticalNetworkDeviceType(bool includeTableName = false)
        {
            string fieldName = "PON_Passive_Optical_Network_Device_Type";
            if (includeTableName)
                fieldName = "NetworkDevice.PON_Passive_Optical_Network_Device_Type";
            return fieldName;
        }
        /// <summary>
        /// This and FnLLDPLinkLayerDiscoveryProtocolEnabled name two separate columns, each
        /// returned on its own.
        /// </summary>
        public string FnCDPCiscoDiscoveryProtocolEnabled(bool includeTableName = false)
        {
            string fieldName = "CDP_Cisco_Discovery_Protocol_Enabled";
            if (includeTableName)
                fieldName = "NetworkDevice.CDP_Cisco_Discovery_Protocol_Enabled";
            return fieldName;
        }
        /// <summary>
        /// The returned text must match the stored column name exactly, spelling included. Renaming
        /// only the method is harmless, but changing the string breaks every query built from it.
        /// </summary>
        public string FnLocationFieldMaskDelimeter(bool includeTableName = false)
        {
            string fieldName = "Location_Field_Mask_Delimeter";
            if (includeTableName)
                fieldName = "NetworkDevice.Location_Field_Mask_Delimeter";
            return fieldName;
        }
        /// <summary>
        /// FnLocationFieldMaskSpaces(true) gives "NetworkDevice.Location_Field_Mask_Spaces". This
        /// method and the two below share the Location_Field_Mask_ prefix with
        /// FnLocationFieldMaskDelimeter.
        /// </summary>
        public string FnLocationFieldMaskSpaces(bool includeTableName = false)
        {
            string fieldName = "Location_Field_Mask_Spaces";
            if (includeTableName)
                fieldName = "NetworkDevice.Location_Field_Mask_Spaces";
            return fieldName;
        }
        public string FnLocationFieldMaskJSON(bool includeTableName = false)
        {
            string fieldName = "Location_Field_Mask_JSON";
            if (includeTableName)
                fieldName = "NetworkDevice.Location_Field_Mask_JSON";
            return fieldName;
        }
        /// <summary>
        /// Last of the four mask columns. A column added after it needs a constant in SchemaDef and
        /// a method here, both spelled from the column name.
        /// </summary>
        public string FnLocationFieldMaskRegex(bool includeTableName = false)
        {
            string fieldName = "Location_Field_Mask_Regex";
            if (includeTableName)
                fieldName = "NetworkDevice.Location_Field_Mask_Regex";
            return fieldName;
        }
    }
}
