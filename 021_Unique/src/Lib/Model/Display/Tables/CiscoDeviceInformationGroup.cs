/*
 * Maps one row of the CiscoDeviceInformationGroup table, holding device settings tied to one phone
 * through CiscoPhoneGuid. It has enabled and trusted flags, name and description, a long list of
 * optional Guid references, byte-valued options, the phone load name, and nullable bool flags at
 * the end. The key is a GUID made in the constructor, because AutoIncrement is off. Every setter
 * writes its backing field and then calls MarkColumnModified with its column name, so each
 * assignment marks that column whether or not the value changed. Value-type columns that aren't
 * nullable read as their defaults until set.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("CiscoDeviceInformationGroup")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class CiscoDeviceInformationGroup : CairsDBRecord<CiscoDeviceInformationGroup>
    {
        public CiscoDeviceInformationGroup()
        {
            // Each instance gets a distinct key when it is built. Because this goes through the
            // setter, GUID is among the modified columns from the start.
            GUID = Guid.NewGuid();
        }

        /// <summary>
        /// Backing fields are written only by their setters in this class, so every change here
        /// goes through MarkColumnModified.
        /// </summary>
        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        /// <summary>
        /// This is a required reference: a Guid, not nullable, so an unset record holds the default
        /// Guid rather than null.
        /// </summary>
        private System.Guid _CiscoPhoneGuid;
        [Column("CiscoPhoneGuid")]
        public System.Guid CiscoPhoneGuid
        {
            get { return _CiscoPhoneGuid; }
            set { _CiscoPhoneGuid = value; MarkColumnModified("CiscoPhoneGuid"); }
        }

        /// <summary>
        /// These are plain bools, so a new record reads as not enabled and not trusted until they
        /// are set.
        /// </summary>
        private bool _Device_Is_Enabled;
        [Column("Device_Is_Enabled")]
        public bool Device_Is_Enabled
        {
            get { return _Device_Is_Enabled; }
            set { _Device_Is_Enabled = value; MarkColumnModified("Device_Is_Enabled"); }
        }

        private bool _Device_Is_Trusted;
        [Column("Device_Is_Trusted")]
        public bool Device_Is_Trusted
        {
            get { return _Device_Is_Trusted; }
            set { _Device_Is_Trusted = value; MarkColumnModified("Device_Is_Trusted"); }
        }

        /// <summary>
        /// These text columns have no length or format check in this class.
        /// </summary>
        private string _Device_Name;
        [Column("Device_Name")]
        public string Device_Name
        {
            get { return _Device_Name; }
            set { _Device_Name = value; MarkColumnModified("Device_Name"); }
        }

        private string _Description;
        [Column("Description")]
        public string Description
        {
            get { return _Description; }
            set { _Description = value; MarkColumnModified("Description"); }
        }

        /// <summary>
        /// This starts the optional references. Null means nothing is linked, and no existence
        /// check is made here.
        /// </summary>
        private System.Guid? _DevicePoolGuid;
        [Column("DevicePoolGuid")]
        public System.Guid? DevicePoolGuid
        {
            get { return _DevicePoolGuid; }
            set { _DevicePoolGuid = value; MarkColumnModified("DevicePoolGuid"); }
        }

        /// <summary>
        /// This holds a Guid of the same type as the CiscoCommonDeviceConfiguration key, but
        /// nothing here links the two records.
        /// </summary>
        private System.Guid? _CommonDeviceConfigurationGuid;
        [Column("CommonDeviceConfigurationGuid")]
        public System.Guid? CommonDeviceConfigurationGuid
        {
            get { return _CommonDeviceConfigurationGuid; }
            set { _CommonDeviceConfigurationGuid = value; MarkColumnModified("CommonDeviceConfigurationGuid"); }
        }

        /// <summary>
        /// SoftkeyTemplateGuid and CommonPhoneProfileGuid are independent optional references, and
        /// either may be null on its own.
        /// </summary>
        private System.Guid? _SoftkeyTemplateGuid;
        [Column("SoftkeyTemplateGuid")]
        public System.Guid? SoftkeyTemplateGuid
        {
            get { return _SoftkeyTemplateGuid; }
            set { _SoftkeyTemplateGuid = value; MarkColumnModified("SoftkeyTemplateGuid"); }
        }

        /// <summary>
        /// This matches the CiscoCommonPhoneProfile key in type only, and any Guid or null is
        /// accepted.
        /// </summary>
        private System.Guid? _CommonPhoneProfileGuid;
        [Column("CommonPhoneProfileGuid")]
        public System.Guid? CommonPhoneProfileGuid
        {
            get { return _CommonPhoneProfileGuid; }
            set { _CommonPhoneProfileGuid = value; MarkColumnModified("CommonPhoneProfileGuid"); }
        }

        private System.Guid? _CallingSearchSpaceGuid;
        [Column("CallingSearchSpaceGuid")]
        public System.Guid? CallingSearchSpaceGuid
        {
            get { return _CallingSearchSpaceGuid; }
            set { _CallingSearchSpaceGuid = value; MarkColumnModified("CallingSearchSpaceGuid"); }
        }

        /// <summary>
        /// This second calling search space reference is kept apart from CallingSearchSpaceGuid,
        /// and setting one never changes the other.
        /// </summary>
        private System.Guid? _AARCallingSearchSpaceGuid;
        [Column("AARCallingSearchSpaceGuid")]
        public System.Guid? AARCallingSearchSpaceGuid
        {
            get { return _AARCallingSearchSpaceGuid; }
            set { _AARCallingSearchSpaceGuid = value; MarkColumnModified("AARCallingSearchSpaceGuid"); }
        }

        /// <summary>
        /// Reading this returns exactly the last value set, null included.
        /// </summary>
        private System.Guid? _MediaResourceGroupListGuid;
        [Column("MediaResourceGroupListGuid")]
        public System.Guid? MediaResourceGroupListGuid
        {
            get { return _MediaResourceGroupListGuid; }
            set { _MediaResourceGroupListGuid = value; MarkColumnModified("MediaResourceGroupListGuid"); }
        }

        /// <summary>
        /// The user and network hold references are listed in the opposite order from
        /// CiscoCtiRoutePoint, and each property still carries its own Column name.
        /// </summary>
        private System.Guid? _UserHoldMohAudioSourceGuid;
        [Column("UserHoldMohAudioSourceGuid")]
        public System.Guid? UserHoldMohAudioSourceGuid
        {
            get { return _UserHoldMohAudioSourceGuid; }
            set { _UserHoldMohAudioSourceGuid = value; MarkColumnModified("UserHoldMohAudioSourceGuid"); }
        }

        private System.Guid? _NetworkHoldMohAudioSourceGuid;
        [Column("NetworkHoldMohAudioSourceGuid")]
        public System.Guid? NetworkHoldMohAudioSourceGuid
        {
            get { return _NetworkHoldMohAudioSourceGuid; }
            set { _NetworkHoldMohAudioSourceGuid = value; MarkColumnModified("NetworkHoldMohAudioSourceGuid"); }
        }

        /// <summary>
        /// LocationGuid and GeolocationGuid, further down, are two separate columns.
        /// </summary>
        private System.Guid? _LocationGuid;
        [Column("LocationGuid")]
        public System.Guid? LocationGuid
        {
            get { return _LocationGuid; }
            set { _LocationGuid = value; MarkColumnModified("LocationGuid"); }
        }

        /// <summary>
        /// AARGroupGuid is a separate optional reference from AARCallingSearchSpaceGuid above.
        /// </summary>
        private System.Guid? _AARGroupGuid;
        [Column("AARGroupGuid")]
        public System.Guid? AARGroupGuid
        {
            get { return _AARGroupGuid; }
            set { _AARGroupGuid = value; MarkColumnModified("AARGroupGuid"); }
        }

        private System.Guid? _UserLocaleGuid;
        [Column("UserLocaleGuid")]
        public System.Guid? UserLocaleGuid
        {
            get { return _UserLocaleGuid; }
            set { _UserLocaleGuid = value; MarkColumnModified("UserLocaleGuid"); }
        }

        /// <summary>
        /// This is distinct from UserLocaleGuid, and either may be null independently.
        /// </summary>
        private System.Guid? _NetworkLocaleGuid;
        [Column("NetworkLocaleGuid")]
        public System.Guid? NetworkLocaleGuid
        {
            get { return _NetworkLocaleGuid; }
            set { _NetworkLocaleGuid = value; MarkColumnModified("NetworkLocaleGuid"); }
        }

        /// <summary>
        /// The byte? options from here on hold 0 to 255 or null. What each number means is not
        /// stated in this class, which passes any such value through unchanged.
        /// </summary>
        private byte? _Built_In_Bridge;
        [Column("Built_In_Bridge")]
        public byte? Built_In_Bridge
        {
            get { return _Built_In_Bridge; }
            set { _Built_In_Bridge = value; MarkColumnModified("Built_In_Bridge"); }
        }

        private byte? _Privacy;
        [Column("Privacy")]
        public byte? Privacy
        {
            get { return _Privacy; }
            set { _Privacy = value; MarkColumnModified("Privacy"); }
        }

        /// <summary>
        /// Device_Mobility_Mode is a nullable byte, not an enum, so any byte value is accepted.
        /// </summary>
        private byte? _Device_Mobility_Mode;
        [Column("Device_Mobility_Mode")]
        public byte? Device_Mobility_Mode
        {
            get { return _Device_Mobility_Mode; }
            set { _Device_Mobility_Mode = value; MarkColumnModified("Device_Mobility_Mode"); }
        }

        /// <summary>
        /// Owner is a byte option, while OwnerUserIdGuid below is a separate optional reference.
        /// Nothing here requires one when the other is set.
        /// </summary>
        private byte? _Owner;
        [Column("Owner")]
        public byte? Owner
        {
            get { return _Owner; }
            set { _Owner = value; MarkColumnModified("Owner"); }
        }

        private System.Guid? _OwnerUserIdGuid;
        [Column("OwnerUserIdGuid")]
        public System.Guid? OwnerUserIdGuid
        {
            get { return _OwnerUserIdGuid; }
            set { _OwnerUserIdGuid = value; MarkColumnModified("OwnerUserIdGuid"); }
        }

        /// <summary>
        /// Phone_Personalization takes any byte or null, and no check narrows that range.
        /// </summary>
        private byte? _Phone_Personalization;
        [Column("Phone_Personalization")]
        public byte? Phone_Personalization
        {
            get { return _Phone_Personalization; }
            set { _Phone_Personalization = value; MarkColumnModified("Phone_Personalization"); }
        }

        /// <summary>
        /// This optional reference is null when not linked.
        /// </summary>
        private System.Guid? _ServicesProvisioningGuid;
        [Column("ServicesProvisioningGuid")]
        public System.Guid? ServicesProvisioningGuid
        {
            get { return _ServicesProvisioningGuid; }
            set { _ServicesProvisioningGuid = value; MarkColumnModified("ServicesProvisioningGuid"); }
        }

        /// <summary>
        /// Phone_Load_Name is the only text column after Description.
        /// </summary>
        private string _Phone_Load_Name;
        [Column("Phone_Load_Name")]
        public string Phone_Load_Name
        {
            get { return _Phone_Load_Name; }
            set { _Phone_Load_Name = value; MarkColumnModified("Phone_Load_Name"); }
        }

        /// <summary>
        /// This is another optional Guid reference, set apart from the byte options around it.
        /// </summary>
        private System.Guid? _SingleButtonBargeGuid;
        [Column("SingleButtonBargeGuid")]
        public System.Guid? SingleButtonBargeGuid
        {
            get { return _SingleButtonBargeGuid; }
            set { _SingleButtonBargeGuid = value; MarkColumnModified("SingleButtonBargeGuid"); }
        }

        /// <summary>
        /// This is a nullable byte, so null and 0 are distinct stored values.
        /// </summary>
        private byte? _Join_Across_Lines;
        [Column("Join_Across_Lines")]
        public byte? Join_Across_Lines
        {
            get { return _Join_Across_Lines; }
            set { _Join_Across_Lines = value; MarkColumnModified("Join_Across_Lines"); }
        }

        /// <summary>
        /// The column is named User_Trusted_Relay_Point, while CiscoCtiRoutePoint uses
        /// Use_Trusted_Relay_Point. Keep each spelling as it stands in both its Column attribute
        /// and its setter string.
        /// </summary>
        private byte? _User_Trusted_Relay_Point;
        [Column("User_Trusted_Relay_Point")]
        public byte? User_Trusted_Relay_Point
        {
            get { return _User_Trusted_Relay_Point; }
            set { _User_Trusted_Relay_Point = value; MarkColumnModified("User_Trusted_Relay_Point"); }
        }

        /// <summary>
        /// The idle and busy settings are two independent byte columns.
        /// </summary>
        private byte? _BLF_Audible_Alert_Setting_Phone_Idle;
        [Column("BLF_Audible_Alert_Setting_Phone_Idle")]
        public byte? BLF_Audible_Alert_Setting_Phone_Idle
        {
            get { return _BLF_Audible_Alert_Setting_Phone_Idle; }
            set { _BLF_Audible_Alert_Setting_Phone_Idle = value; MarkColumnModified("BLF_Audible_Alert_Setting_Phone_Idle"); }
        }

        private byte? _BLF_Audible_Alert_Setting_Phone_Busy;
        [Column("BLF_Audible_Alert_Setting_Phone_Busy")]
        public byte? BLF_Audible_Alert_Setting_Phone_Busy
        {
            get { return _BLF_Audible_Alert_Setting_Phone_Busy; }
            set { _BLF_Audible_Alert_Setting_Phone_Busy = value; MarkColumnModified("BLF_Audible_Alert_Setting_Phone_Busy"); }
        }

        private byte? _Always_Use_Prime_Line;
        [Column("Always_Use_Prime_Line")]
        public byte? Always_Use_Prime_Line
        {
            get { return _Always_Use_Prime_Line; }
            set { _Always_Use_Prime_Line = value; MarkColumnModified("Always_Use_Prime_Line"); }
        }

        /// <summary>
        /// The voice message variant is its own column and can differ from Always_Use_Prime_Line.
        /// </summary>
        private byte? _Always_Use_Prime_Line_for_Voice_Message;
        [Column("Always_Use_Prime_Line_for_Voice_Message")]
        public byte? Always_Use_Prime_Line_for_Voice_Message
        {
            get { return _Always_Use_Prime_Line_for_Voice_Message; }
            set { _Always_Use_Prime_Line_for_Voice_Message = value; MarkColumnModified("Always_Use_Prime_Line_for_Voice_Message"); }
        }

        /// <summary>
        /// This is the last optional Guid reference in the record.
        /// </summary>
        private System.Guid? _GeolocationGuid;
        [Column("GeolocationGuid")]
        public System.Guid? GeolocationGuid
        {
            get { return _GeolocationGuid; }
            set { _GeolocationGuid = value; MarkColumnModified("GeolocationGuid"); }
        }

        /// <summary>
        /// From here the flags are nullable bools: true, false, or null for not recorded, unlike
        /// the two plain bools near the top.
        /// </summary>
        private bool? _Allow_Control_of_Device_from_CTI;
        [Column("Allow_Control_of_Device_from_CTI")]
        public bool? Allow_Control_of_Device_from_CTI
        {
            get { return _Allow_Control_of_Device_from_CTI; }
            set { _Allow_Control_of_Device_from_CTI = value; MarkColumnModified("Allow_Control_of_Device_from_CTI"); }
        }

        private bool? _Logged_Into_Hunt_Group;
        [Column("Logged_Into_Hunt_Group")]
        public bool? Logged_Into_Hunt_Group
        {
            get { return _Logged_Into_Hunt_Group; }
            set { _Logged_Into_Hunt_Group = value; MarkColumnModified("Logged_Into_Hunt_Group"); }
        }

        /// <summary>
        /// Remote_Device and Protected_Device are set independently, and nothing here relates one
        /// to the other.
        /// </summary>
        private bool? _Remote_Device;
        [Column("Remote_Device")]
        public bool? Remote_Device
        {
            get { return _Remote_Device; }
            set { _Remote_Device = value; MarkColumnModified("Remote_Device"); }
        }

        private bool? _Protected_Device;
        [Column("Protected_Device")]
        public bool? Protected_Device
        {
            get { return _Protected_Device; }
            set { _Protected_Device = value; MarkColumnModified("Protected_Device"); }
        }

        /// <summary>
        /// This is the last column. Any column added after it follows the same pattern: a backing
        /// field, a Column attribute and the same name passed to MarkColumnModified.
        /// </summary>
        private bool? _Require_Off_Premise_Location;
        [Column("Require_Off_Premise_Location")]
        public bool? Require_Off_Premise_Location
        {
            get { return _Require_Off_Premise_Location; }
            set { _Require_Off_Premise_Location = value; MarkColumnModified("Require_Off_Premise_Location"); }
        }
    }
}
