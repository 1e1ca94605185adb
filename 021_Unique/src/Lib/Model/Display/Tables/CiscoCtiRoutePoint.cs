/*
 * Maps one row of the CiscoCtiRoutePoint table. It holds a device name, description and IP
 * address, the switch it belongs to, and a set of optional Guid references to other configuration
 * records. It also has a few flags, sync and registration status with a date, and five free-text
 * CTI_Miscellaneous columns. The key is a GUID made in the constructor, since AutoIncrement is
 * off. Every setter stores its value and then calls MarkColumnModified with its column name, so
 * each assignment is reported to the base record, even when the value is unchanged.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("CiscoCtiRoutePoint")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class CiscoCtiRoutePoint : CairsDBRecord<CiscoCtiRoutePoint>
    {
        public CiscoCtiRoutePoint()
        {
            // Any later assignment to GUID replaces this value and flags the column again.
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
        /// This is nullable, unlike SwitchGUID. A route point may be stored with no CUCMGUID, while
        /// SwitchGUID always has a value, the default Guid if never set.
        /// </summary>
        private System.Guid? _CUCMGUID;
        [Column("CUCMGUID")]
        public System.Guid? CUCMGUID
        {
            get { return _CUCMGUID; }
            set { _CUCMGUID = value; MarkColumnModified("CUCMGUID"); }
        }

        private System.Guid _SwitchGUID;
        [Column("SwitchGUID")]
        public System.Guid SwitchGUID
        {
            get { return _SwitchGUID; }
            set { _SwitchGUID = value; MarkColumnModified("SwitchGUID"); }
        }

        /// <summary>
        /// The IP address is kept as plain text, and nothing here parses or checks it.
        /// </summary>
        private string _IP_Address;
        [Column("IP_Address")]
        public string IP_Address
        {
            get { return _IP_Address; }
            set { _IP_Address = value; MarkColumnModified("IP_Address"); }
        }

        /// <summary>
        /// Device_Name and Description are plain text with no length or format check in this class.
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
        /// From here to UserHoldMohAudioSourceGuid, each reference is a nullable Guid, where null
        /// means no record is linked. Nothing in this class checks that a linked record exists.
        /// </summary>
        private System.Guid? _DevicePoolGuid;
        [Column("DevicePoolGuid")]
        public System.Guid? DevicePoolGuid
        {
            get { return _DevicePoolGuid; }
            set { _DevicePoolGuid = value; MarkColumnModified("DevicePoolGuid"); }
        }

        /// <summary>
        /// This holds a Guid of the same type as the key of the CiscoCommonDeviceConfiguration
        /// record, with no link enforced here.
        /// </summary>
        private System.Guid? _CommonDeviceConfigurationGuid;
        [Column("CommonDeviceConfigurationGuid")]
        public System.Guid? CommonDeviceConfigurationGuid
        {
            get { return _CommonDeviceConfigurationGuid; }
            set { _CommonDeviceConfigurationGuid = value; MarkColumnModified("CommonDeviceConfigurationGuid"); }
        }

        private System.Guid? _CallingSearchSpaceGuid;
        [Column("CallingSearchSpaceGuid")]
        public System.Guid? CallingSearchSpaceGuid
        {
            get { return _CallingSearchSpaceGuid; }
            set { _CallingSearchSpaceGuid = value; MarkColumnModified("CallingSearchSpaceGuid"); }
        }

        private System.Guid? _LocationGuid;
        [Column("LocationGuid")]
        public System.Guid? LocationGuid
        {
            get { return _LocationGuid; }
            set { _LocationGuid = value; MarkColumnModified("LocationGuid"); }
        }

        private System.Guid? _UserLocaleGuid;
        [Column("UserLocaleGuid")]
        public System.Guid? UserLocaleGuid
        {
            get { return _UserLocaleGuid; }
            set { _UserLocaleGuid = value; MarkColumnModified("UserLocaleGuid"); }
        }

        private System.Guid? _MediaResourceGroupListGuid;
        [Column("MediaResourceGroupListGuid")]
        public System.Guid? MediaResourceGroupListGuid
        {
            get { return _MediaResourceGroupListGuid; }
            set { _MediaResourceGroupListGuid = value; MarkColumnModified("MediaResourceGroupListGuid"); }
        }

        private System.Guid? _NetworkHoldMohAudioSourceGuid;
        [Column("NetworkHoldMohAudioSourceGuid")]
        public System.Guid? NetworkHoldMohAudioSourceGuid
        {
            get { return _NetworkHoldMohAudioSourceGuid; }
            set { _NetworkHoldMohAudioSourceGuid = value; MarkColumnModified("NetworkHoldMohAudioSourceGuid"); }
        }

        private System.Guid? _UserHoldMohAudioSourceGuid;
        [Column("UserHoldMohAudioSourceGuid")]
        public System.Guid? UserHoldMohAudioSourceGuid
        {
            get { return _UserHoldMohAudioSourceGuid; }
            set { _UserHoldMohAudioSourceGuid = value; MarkColumnModified("UserHoldMohAudioSourceGuid"); }
        }

        /// <summary>
        /// This is a nullable byte rather than a bool, so it can carry 0 to 255 or null. The
        /// meaning of each number is not defined in this class.
        /// </summary>
        private byte? _Use_Trusted_Relay_Point;
        [Column("Use_Trusted_Relay_Point")]
        public byte? Use_Trusted_Relay_Point
        {
            get { return _Use_Trusted_Relay_Point; }
            set { _Use_Trusted_Relay_Point = value; MarkColumnModified("Use_Trusted_Relay_Point"); }
        }

        /// <summary>
        /// This optional Guid reference matches Use_Device_Pool_Calling_Party_Transformation_CSS
        /// below by name, but nothing in the class ties the two together.
        /// </summary>
        private System.Guid? _CallingPartyTransformationCssGuid;
        [Column("CallingPartyTransformationCssGuid")]
        public System.Guid? CallingPartyTransformationCssGuid
        {
            get { return _CallingPartyTransformationCssGuid; }
            set { _CallingPartyTransformationCssGuid = value; MarkColumnModified("CallingPartyTransformationCssGuid"); }
        }

        /// <summary>
        /// GeolocationGuid closes the list of optional references, and as with the others, null is
        /// a valid stored value.
        /// </summary>
        private System.Guid? _GeolocationGuid;
        [Column("GeolocationGuid")]
        public System.Guid? GeolocationGuid
        {
            get { return _GeolocationGuid; }
            set { _GeolocationGuid = value; MarkColumnModified("GeolocationGuid"); }
        }

        /// <summary>
        /// This is a nullable bool, so it has three states: true, false, or null for not set.
        /// </summary>
        private bool? _Use_Device_Pool_Calling_Party_Transformation_CSS;
        [Column("Use_Device_Pool_Calling_Party_Transformation_CSS")]
        public bool? Use_Device_Pool_Calling_Party_Transformation_CSS
        {
            get { return _Use_Device_Pool_Calling_Party_Transformation_CSS; }
            set { _Use_Device_Pool_Calling_Party_Transformation_CSS = value; MarkColumnModified("Use_Device_Pool_Calling_Party_Transformation_CSS"); }
        }

        /// <summary>
        /// Sync_Status is free text. Setting it does not touch Status_Date or Registration_Status,
        /// so callers set each column they change.
        /// </summary>
        private string _Sync_Status;
        [Column("Sync_Status")]
        public string Sync_Status
        {
            get { return _Sync_Status; }
            set { _Sync_Status = value; MarkColumnModified("Sync_Status"); }
        }

        /// <summary>
        /// This is a nullable DateTime, so a row can have a status with no date, and null is stored
        /// as is rather than as a default time.
        /// </summary>
        private System.DateTime? _Status_Date;
        [Column("Status_Date")]
        public System.DateTime? Status_Date
        {
            get { return _Status_Date; }
            set { _Status_Date = value; MarkColumnModified("Status_Date"); }
        }

        private string _Registration_Status;
        [Column("Registration_Status")]
        public string Registration_Status
        {
            get { return _Registration_Status; }
            set { _Registration_Status = value; MarkColumnModified("Registration_Status"); }
        }

        /// <summary>
        /// These are five free-text columns with no rules between them, and each is flagged
        /// separately when set.
        /// </summary>
        private string _CTI_Miscellaneous_1;
        [Column("CTI_Miscellaneous_1")]
        public string CTI_Miscellaneous_1
        {
            get { return _CTI_Miscellaneous_1; }
            set { _CTI_Miscellaneous_1 = value; MarkColumnModified("CTI_Miscellaneous_1"); }
        }

        private string _CTI_Miscellaneous_2;
        [Column("CTI_Miscellaneous_2")]
        public string CTI_Miscellaneous_2
        {
            get { return _CTI_Miscellaneous_2; }
            set { _CTI_Miscellaneous_2 = value; MarkColumnModified("CTI_Miscellaneous_2"); }
        }

        private string _CTI_Miscellaneous_3;
        [Column("CTI_Miscellaneous_3")]
        public string CTI_Miscellaneous_3
        {
            get { return _CTI_Miscellaneous_3; }
            set { _CTI_Miscellaneous_3 = value; MarkColumnModified("CTI_Miscellaneous_3"); }
        }

        private string _CTI_Miscellaneous_4;
        [Column("CTI_Miscellaneous_4")]
        public string CTI_Miscellaneous_4
        {
            get { return _CTI_Miscellaneous_4; }
            set { _CTI_Miscellaneous_4 = value; MarkColumnModified("CTI_Miscellaneous_4"); }
        }

        private string _CTI_Miscellaneous_5;
        [Column("CTI_Miscellaneous_5")]
        public string CTI_Miscellaneous_5
        {
            get { return _CTI_Miscellaneous_5; }
            set { _CTI_Miscellaneous_5 = value; MarkColumnModified("CTI_Miscellaneous_5"); }
        }
    }
}
