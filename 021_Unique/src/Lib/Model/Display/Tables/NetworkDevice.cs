/*
 * Describes one row of the NetworkDevice table as plain column properties: identity, type link,
 * location, coordinates, addressing, SNMP settings, discovery flags and location-mask settings.
 * PrimaryKey names GUID with AutoIncrement disabled, so the key value comes from the object rather
 * than the database, and the constructor supplies a fresh Guid for each new instance. Every setter
 * stores its value and calls MarkColumnModified with the column's own name, and this includes the
 * setter call the constructor makes. No property parses, validates or links its value; strings
 * such as addresses, masks and JSON are stored exactly as given.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    /// <summary>
    /// AutoIncrement = false tells the mapper that GUID is supplied by the application. Together
    /// with ExplicitColumns, this means only the Column-tagged properties below are mapped.
    /// </summary>
    [Serializable]
    [TableName("NetworkDevice")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class NetworkDevice : CairsDBRecord<NetworkDevice>
    {
        /// <summary>
        /// The key is assigned through the property rather than the field, so a freshly built
        /// device already has GUID marked as modified before any other column is set.
        /// </summary>
        public NetworkDevice()
        {
            // Guid.NewGuid returns a random value, so separately created devices are practically
            // certain to get different keys; the setter still allows the key to be replaced later.
            GUID = Guid.NewGuid();
        }

        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        /// <summary>
        /// DeviceTypeGUID is a non-nullable Guid, unlike the site, building, terminal and
        /// organization keys, so every device row carries a type value while those other keys may
        /// be null.
        /// </summary>
        private System.Guid _DeviceTypeGUID;
        [Column("DeviceTypeGUID")]
        public System.Guid DeviceTypeGUID
        {
            get { return _DeviceTypeGUID; }
            set { _DeviceTypeGUID = value; MarkColumnModified("DeviceTypeGUID"); }
        }

        private string _Network_Device_Identifier;
        [Column("Network_Device_Identifier")]
        public string Network_Device_Identifier
        {
            get { return _Network_Device_Identifier; }
            set { _Network_Device_Identifier = value; MarkColumnModified("Network_Device_Identifier"); }
        }

        private string _Network_Device_Name;
        [Column("Network_Device_Name")]
        public string Network_Device_Name
        {
            get { return _Network_Device_Name; }
            set { _Network_Device_Name = value; MarkColumnModified("Network_Device_Name"); }
        }

        /// <summary>
        /// The MAC address and serial number are plain strings with no format check, so two
        /// spellings of one address are stored as different text.
        /// </summary>
        private string _Network_Device_MAC_Address;
        [Column("Network_Device_MAC_Address")]
        public string Network_Device_MAC_Address
        {
            get { return _Network_Device_MAC_Address; }
            set { _Network_Device_MAC_Address = value; MarkColumnModified("Network_Device_MAC_Address"); }
        }

        private string _Network_Device_Serial_Number;
        [Column("Network_Device_Serial_Number")]
        public string Network_Device_Serial_Number
        {
            get { return _Network_Device_Serial_Number; }
            set { _Network_Device_Serial_Number = value; MarkColumnModified("Network_Device_Serial_Number"); }
        }

        /// <summary>
        /// SiteGUID, BuildingGUID and TerminalGUID are independent nullable Guids, and this class
        /// does not require a site to be set before a building or terminal can be.
        /// </summary>
        private System.Guid? _SiteGUID;
        [Column("SiteGUID")]
        public System.Guid? SiteGUID
        {
            get { return _SiteGUID; }
            set { _SiteGUID = value; MarkColumnModified("SiteGUID"); }
        }

        private System.Guid? _BuildingGUID;
        [Column("BuildingGUID")]
        public System.Guid? BuildingGUID
        {
            get { return _BuildingGUID; }
            set { _BuildingGUID = value; MarkColumnModified("BuildingGUID"); }
        }

        private System.Guid? _TerminalGUID;
        [Column("TerminalGUID")]
        public System.Guid? TerminalGUID
        {
            get { return _TerminalGUID; }
            set { _TerminalGUID = value; MarkColumnModified("TerminalGUID"); }
        }

        /// <summary>
        /// Floor, Room, Cubicle and Wing are free text, so values such as "3" and "03" are stored
        /// as different strings.
        /// </summary>
        private string _Floor;
        [Column("Floor")]
        public string Floor
        {
            get { return _Floor; }
            set { _Floor = value; MarkColumnModified("Floor"); }
        }

        private string _Room;
        [Column("Room")]
        public string Room
        {
            get { return _Room; }
            set { _Room = value; MarkColumnModified("Room"); }
        }

        private string _Cubicle;
        [Column("Cubicle")]
        public string Cubicle
        {
            get { return _Cubicle; }
            set { _Cubicle = value; MarkColumnModified("Cubicle"); }
        }

        private string _Wing;
        [Column("Wing")]
        public string Wing
        {
            get { return _Wing; }
            set { _Wing = value; MarkColumnModified("Wing"); }
        }

        /// <summary>
        /// Latitude, Longitude and Elevation are nullable doubles that are stored as given; this
        /// class applies no range check, so deciding which values are acceptable is left to
        /// callers.
        /// </summary>
        private double? _Latitude;
        [Column("Latitude")]
        public double? Latitude
        {
            get { return _Latitude; }
            set { _Latitude = value; MarkColumnModified("Latitude"); }
        }

        private double? _Longitude;
        [Column("Longitude")]
        public double? Longitude
        {
            get { return _Longitude; }
            set { _Longitude = value; MarkColumnModified("Longitude"); }
        }

        private double? _Elevation;
        [Column("Elevation")]
        public double? Elevation
        {
            get { return _Elevation; }
            set { _Elevation = value; MarkColumnModified("Elevation"); }
        }

        private System.Guid? _OrganizationGUID;
        [Column("OrganizationGUID")]
        public System.Guid? OrganizationGUID
        {
            get { return _OrganizationGUID; }
            set { _OrganizationGUID = value; MarkColumnModified("OrganizationGUID"); }
        }

        /// <summary>
        /// IP_Address, Subnet_Mask and the two range bounds are stored as strings and are neither
        /// parsed nor compared here, so whether Begin_IP_Range comes before End_IP_Range is left to
        /// callers.
        /// </summary>
        private string _IP_Address;
        [Column("IP_Address")]
        public string IP_Address
        {
            get { return _IP_Address; }
            set { _IP_Address = value; MarkColumnModified("IP_Address"); }
        }

        private string _Subnet_Mask;
        [Column("Subnet_Mask")]
        public string Subnet_Mask
        {
            get { return _Subnet_Mask; }
            set { _Subnet_Mask = value; MarkColumnModified("Subnet_Mask"); }
        }

        private string _Begin_IP_Range;
        [Column("Begin_IP_Range")]
        public string Begin_IP_Range
        {
            get { return _Begin_IP_Range; }
            set { _Begin_IP_Range = value; MarkColumnModified("Begin_IP_Range"); }
        }

        private string _End_IP_Range;
        [Column("End_IP_Range")]
        public string End_IP_Range
        {
            get { return _End_IP_Range; }
            set { _End_IP_Range = value; MarkColumnModified("End_IP_Range"); }
        }

        /// <summary>
        /// Both version columns are free text, so nothing here parses or orders version numbers.
        /// </summary>
        private string _Device_Version;
        [Column("Device_Version")]
        public string Device_Version
        {
            get { return _Device_Version; }
            set { _Device_Version = value; MarkColumnModified("Device_Version"); }
        }

        private string _IOS_Version;
        [Column("IOS_Version")]
        public string IOS_Version
        {
            get { return _IOS_Version; }
            set { _IOS_Version = value; MarkColumnModified("IOS_Version"); }
        }

        /// <summary>
        /// SNMP_Version is a nullable int, so a device without a recorded version holds null rather
        /// than 0.
        /// </summary>
        private int? _SNMP_Version;
        [Column("SNMP_Version")]
        public int? SNMP_Version
        {
            get { return _SNMP_Version; }
            set { _SNMP_Version = value; MarkColumnModified("SNMP_Version"); }
        }

        private string _SNMP_Community;
        [Column("SNMP_Community")]
        public string SNMP_Community
        {
            get { return _SNMP_Community; }
            set { _SNMP_Community = value; MarkColumnModified("SNMP_Community"); }
        }

        private string _SNMP_User_Name;
        [Column("SNMP_User_Name")]
        public string SNMP_User_Name
        {
            get { return _SNMP_User_Name; }
            set { _SNMP_User_Name = value; MarkColumnModified("SNMP_User_Name"); }
        }

        /// <summary>
        /// The two protocol columns are non-nullable bytes in the range 0 to 255, and this class
        /// does not define what their values mean; a NULL from the database cannot be held by these
        /// properties.
        /// </summary>
        private byte _SNMP_Authentication_Protocol;
        [Column("SNMP_Authentication_Protocol")]
        public byte SNMP_Authentication_Protocol
        {
            get { return _SNMP_Authentication_Protocol; }
            set { _SNMP_Authentication_Protocol = value; MarkColumnModified("SNMP_Authentication_Protocol"); }
        }

        private string _SNMP_Authentication_Password;
        [Column("SNMP_Authentication_Password")]
        public string SNMP_Authentication_Password
        {
            get { return _SNMP_Authentication_Password; }
            set { _SNMP_Authentication_Password = value; MarkColumnModified("SNMP_Authentication_Password"); }
        }

        private byte _SNMP_Privacy_Protocol;
        [Column("SNMP_Privacy_Protocol")]
        public byte SNMP_Privacy_Protocol
        {
            get { return _SNMP_Privacy_Protocol; }
            set { _SNMP_Privacy_Protocol = value; MarkColumnModified("SNMP_Privacy_Protocol"); }
        }

        private string _SNMP_Privacy_Password;
        [Column("SNMP_Privacy_Password")]
        public string SNMP_Privacy_Password
        {
            get { return _SNMP_Privacy_Password; }
            set { _SNMP_Privacy_Password = value; MarkColumnModified("SNMP_Privacy_Password"); }
        }

        /// <summary>
        /// IPv6_Address is a separate column from IP_Address, and setting one neither touches nor
        /// clears the other.
        /// </summary>
        private string _IPv6_Address;
        [Column("IPv6_Address")]
        public string IPv6_Address
        {
            get { return _IPv6_Address; }
            set { _IPv6_Address = value; MarkColumnModified("IPv6_Address"); }
        }

        private string _NPA_Network_Provider_Access;
        [Column("NPA_Network_Provider_Access")]
        public string NPA_Network_Provider_Access
        {
            get { return _NPA_Network_Provider_Access; }
            set { _NPA_Network_Provider_Access = value; MarkColumnModified("NPA_Network_Provider_Access"); }
        }

        /// <summary>
        /// Both discovery flags are non-nullable bools, so they are always true or false, and they
        /// read false on a new instance until set.
        /// </summary>
        private bool _LLDP_Link_Layer_Discovery_Protocol_Enabled;
        [Column("LLDP_Link_Layer_Discovery_Protocol_Enabled")]
        public bool LLDP_Link_Layer_Discovery_Protocol_Enabled
        {
            get { return _LLDP_Link_Layer_Discovery_Protocol_Enabled; }
            set { _LLDP_Link_Layer_Discovery_Protocol_Enabled = value; MarkColumnModified("LLDP_Link_Layer_Discovery_Protocol_Enabled"); }
        }

        private string _PON_Passive_Optical_Network_Device_Type;
        [Column("PON_Passive_Optical_Network_Device_Type")]
        public string PON_Passive_Optical_Network_Device_Type
        {
            get { return _PON_Passive_Optical_Network_Device_Type; }
            set { _PON_Passive_Optical_Network_Device_Type = value; MarkColumnModified("PON_Passive_Optical_Network_Device_Type"); }
        }

        private bool _CDP_Cisco_Discovery_Protocol_Enabled;
        [Column("CDP_Cisco_Discovery_Protocol_Enabled")]
        public bool CDP_Cisco_Discovery_Protocol_Enabled
        {
            get { return _CDP_Cisco_Discovery_Protocol_Enabled; }
            set { _CDP_Cisco_Discovery_Protocol_Enabled = value; MarkColumnModified("CDP_Cisco_Discovery_Protocol_Enabled"); }
        }

        /// <summary>
        /// The four Location_Field_Mask columns are stored independently: a delimiter string, a
        /// nullable space count, and JSON and regex text that this class never parses or compiles.
        /// </summary>
        private string _Location_Field_Mask_Delimeter;
        [Column("Location_Field_Mask_Delimeter")]
        public string Location_Field_Mask_Delimeter
        {
            get { return _Location_Field_Mask_Delimeter; }
            set { _Location_Field_Mask_Delimeter = value; MarkColumnModified("Location_Field_Mask_Delimeter"); }
        }

        /// <summary>
        /// Because this column is nullable, null is kept distinct from a count of 0.
        /// </summary>
        private int? _Location_Field_Mask_Spaces;
        [Column("Location_Field_Mask_Spaces")]
        public int? Location_Field_Mask_Spaces
        {
            get { return _Location_Field_Mask_Spaces; }
            set { _Location_Field_Mask_Spaces = value; MarkColumnModified("Location_Field_Mask_Spaces"); }
        }

        private string _Location_Field_Mask_JSON;
        [Column("Location_Field_Mask_JSON")]
        public string Location_Field_Mask_JSON
        {
            get { return _Location_Field_Mask_JSON; }
            set { _Location_Field_Mask_JSON = value; MarkColumnModified("Location_Field_Mask_JSON"); }
        }

        private string _Location_Field_Mask_Regex;
        [Column("Location_Field_Mask_Regex")]
        public string Location_Field_Mask_Regex
        {
            get { return _Location_Field_Mask_Regex; }
            set { _Location_Field_Mask_Regex = value; MarkColumnModified("Location_Field_Mask_Regex"); }
        }
    }
}
