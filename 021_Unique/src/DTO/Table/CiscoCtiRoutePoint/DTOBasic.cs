/*
 * Maps one row of the CiscoCtiRoutePoint table to a DTO and exposes its column names for building
 * queries. DTOBasic carries matching DTOReflection and NPoco attributes, so one set of column
 * strings drives both mapping layers, and it implements IDTOBase, GUIDField and ISwitchGUIDField.
 * SchemaDef supplies each column name as a constant, and SchemaName returns the same names from
 * instance methods, optionally prefixed with the table name. Most Guid columns are nullable, while
 * GUID and SwitchGUID are plain Guids that can never be null.
 */
using System;
using System.ComponentModel;
using System.ComponentModel.DataAnnotations;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Lib.NPoco;
using DTOReflection = Unique.Utilities.DTO.Reflection;

/* THIS IS GENERATED code - DO NOT UPDATE IT MANUALLY */

namespace Unique.DTO.Table.CiscoCtiRoutePoint {
    /// <summary>
    /// The class is bound to the table by name once per mapping layer, with GUID as the key.
    /// Because of ExplicitColumns, NPoco maps only the properties below that carry Column, so a
    /// property added without one never reaches the database through NPoco.
    /// </summary>
    [Serializable()]
    [DTOReflection.TableOrView("CiscoCtiRoutePoint")]
    [TableName("CiscoCtiRoutePoint")]
    [PrimaryKey("GUID")]
    [ExplicitColumns]
    public class DTOBasic :
        IDTOBase, GUIDField, ISwitchGUIDField
    {
        /// <summary>
        /// GUID is the key for both mapping layers, and as a non-nullable Guid it always holds a
        /// value.
        /// </summary>
        [DTOReflection.PrimaryKey]
        [DTOReflection.Column("GUID")]
        [Column("GUID")]
        public System.Guid GUID
        {
            get;
            set;
        }
        /// <summary>
        /// Nullable, so a row with NULL in this column loads as null instead of failing; readers
        /// must check HasValue before using Value.
        /// </summary>
        [DTOReflection.Column("CUCMGUID")]
        [Column("CUCMGUID")]
        public System.Guid? CUCMGUID
        {
            get;
            set;
        }
        /// <summary>
        /// Non-nullable, unlike CUCMGUID: a new instance holds default(Guid) until it is set, and
        /// this type cannot represent a NULL column.
        /// </summary>
        [DTOReflection.Column("SwitchGUID")]
        [Column("SwitchGUID")]
        public System.Guid SwitchGUID
        {
            get;
            set;
        }
        /// <summary>
        /// The C# names drop underscores, so IP_Address becomes IPAddress. Code that builds SQL
        /// must use the Column string, SchemaDef.FdIPAddress or SchemaName.FnIPAddress rather than
        /// the property name.
        /// </summary>
        [DTOReflection.Column("IP_Address")]
        [Column("IP_Address")]
        public string IPAddress
        {
            get;
            set;
        }
        [DTOReflection.Column("Device_Name")]
        [Column("Device_Name")]
        public string DeviceName
        {
            get;
            set;
        }
        [DTOReflection.Column("Description")]
        [Column("Description")]
        public string Description
        {
            get;
            set;
        }
        /// <summary>
        /// Each Guid? property from here down to GeolocationGuid allows null. These column names
        /// end in Guid rather than GUID, and the strings should be kept exactly as given in every
        /// place they appear.
        /// </summary>
        [DTOReflection.Column("DevicePoolGuid")]
        [Column("DevicePoolGuid")]
        public System.Guid? DevicePoolGuid
        {
            get;
            set;
        }
        [DTOReflection.Column("CommonDeviceConfigurationGuid")]
        [Column("CommonDeviceConfigurationGuid")]
        public System.Guid? CommonDeviceConfigurationGuid
        {
            get;
            set;
        }
        [DTOReflection.Column("CallingSearchSpaceGuid")]
        [Column("CallingSearchSpaceGuid")]
        public System.Guid? CallingSearchSpaceGuid
        {
            get;
            set;
        }
        [DTOReflection.Column("LocationGuid")]
        [Column("LocationGuid")]
        public System.Guid? LocationGuid
        {
            get;
            set;
        }
        [DTOReflection.Column("UserLocaleGuid")]
        [Column("UserLocaleGuid")]
        public System.Guid? UserLocaleGuid
        {
            get;
            set;
        }
        [DTOReflection.Column("MediaResourceGroupListGuid")]
        [Column("MediaResourceGroupListGuid")]
        public System.Guid? MediaResourceGroupListGuid
        {
            get;
            set;
        }
        [DTOReflection.Column("NetworkHoldMohAudioSourceGuid")]
        [Column("NetworkHoldMohAudioSourceGuid")]
        public System.Guid? NetworkHoldMohAudioSourceGuid
        {
            get;
            set;
        }
        [DTOReflection.Column("UserHoldMohAudioSourceGuid")]
        [Column("UserHoldMohAudioSourceGuid")]
        public System.Guid? UserHoldMohAudioSourceGuid
        {
            get;
            set;
        }
        /// <summary>
        /// Stored as a nullable byte rather than a Boolean, so any value from 0 to 255 round-trips
        /// unchanged and null stays distinct from 0.
        /// </summary>
        [DTOReflection.Column("Use_Trusted_Relay_Point")]
        [Column("Use_Trusted_Relay_Point")]
        public Byte? UseTrustedRelayPoint
        {
            get;
            set;
        }
        [DTOReflection.Column("CallingPartyTransformationCssGuid")]
        [Column("CallingPartyTransformationCssGuid")]
        public System.Guid? CallingPartyTransformationCssGuid
        {
            get;
            set;
        }
        [DTOReflection.Column("GeolocationGuid")]
        [Column("GeolocationGuid")]
        public System.Guid? GeolocationGuid
        {
            get;
            set;
        }
        /// <summary>
        /// Boolean? has three states: true, false, and null for a NULL column. A test such as ==
        /// true treats null the same as false.
        /// </summary>
        [DTOReflection.Column("Use_Device_Pool_Calling_Party_Transformation_CSS")]
        [Column("Use_Device_Pool_Calling_Party_Transformation_CSS")]
        public System.Boolean? UseDevicePoolCallingPartyTransformationCSS
        {
            get;
            set;
        }
        /// <summary>
        /// A plain string, so a NULL column and empty text load as different values, null and "".
        /// </summary>
        [DTOReflection.Column("Sync_Status")]
        [Column("Sync_Status")]
        public string SyncStatus
        {
            get;
            set;
        }
        /// <summary>
        /// DateTime? keeps a NULL column as null instead of forcing a default date such as
        /// DateTime.MinValue.
        /// </summary>
        [DTOReflection.Column("Status_Date")]
        [Column("Status_Date")]
        public System.DateTime? StatusDate
        {
            get;
            set;
        }
        [DTOReflection.Column("Registration_Status")]
        [Column("Registration_Status")]
        public string RegistrationStatus
        {
            get;
            set;
        }
        /// <summary>
        /// The five CTI_Miscellaneous columns differ only by their numeric suffix. Each has its own
        /// property, SchemaDef constant and SchemaName method, and these must stay aligned by
        /// number.
        /// </summary>
        [DTOReflection.Column("CTI_Miscellaneous_1")]
        [Column("CTI_Miscellaneous_1")]
        public string CTIMiscellaneous1
        {
            get;
            set;
        }
        [DTOReflection.Column("CTI_Miscellaneous_2")]
        [Column("CTI_Miscellaneous_2")]
        public string CTIMiscellaneous2
        {
            get;
            set;
        }
        [DTOReflection.Column("CTI_Miscellaneous_3")]
        [Column("CTI_Miscellaneous_3")]
        public string CTIMiscellaneous3
        {
            get;
            set;
        }
        [DTOReflection.Column("CTI_Miscellaneous_4")]
        [Column("CTI_Miscellaneous_4")]
        public string CTIMiscellaneous4
        {
            get;
            set;
        }
        [DTOReflection.Column("CTI_Miscellaneous_5")]
        [Column("CTI_Miscellaneous_5")]
        public string CTIMiscellaneous5
        {
            get;
            set;
        }
        /// <summary>
        /// MemberwiseClone makes a shallow copy. Every property is a value type, a nullable value
        /// type or an immutable string, so changing the copy does not affect the original.
        /// </summary>
        public DTOBasic Copy() {
            return (DTOBasic)MemberwiseClone();
        }
    }

    /// <summary>
    /// Const fields let column names be used in attributes, switch labels and other compile-time
    /// contexts. Each value repeats the Column string on the matching DTOBasic property.
    /// </summary>
    public class SchemaDef {
        /// <summary>
        /// The table name appears in the DTOBasic attributes, here, in SchemaName.TableOrViewName
        /// and as the prefix in every SchemaName method, so renaming the table touches all of them.
        /// </summary>
        public const string TableOrViewName = "CiscoCtiRoutePoint";
        /* use full name in the future */
        public const string FdGUID = "GUID";
        /* use full name in the future */
        public const string FdCUCMGUID = "CUCMGUID";
        /* use full name in the future */
        public const string FdSwitchGUID = "SwitchGUID";
        /* use full name in the future */
        public const string FdIPAddress = "IP_Address";
        /* use full name in the future */
        public const string FdDeviceName = "Device_Name";
        /* use full name in the future */
        public const string FdDescription = "Description";
        /* use full name in the future */
        public const string FdDevicePoolGuid = "DevicePoolGuid";
        /* use full name in the future */
        public const string FdCommonDeviceConfigurationGuid = "CommonDeviceConfigurationGuid";
        /* use full name in the future */
        public const string FdCallingSearchSpaceGuid = "CallingSearchSpaceGuid";
        /* use full name in the future */
        public const string FdLocationGuid = "LocationGuid";
        /* use full name in the future */
        public const string FdUserLocaleGuid = "UserLocaleGuid";
        /* use full name in the future */
        public const string FdMediaResourceGroupListGuid = "MediaResourceGroupListGuid";
        /* use full name in the future */
        public const string FdNetworkHoldMohAudioSourceGuid = "NetworkHoldMohAudioSourceGuid";
        /* use full name in the future */
        public const string FdUserHoldMohAudioSourceGuid = "UserHoldMohAudioSourceGuid";
        /* use full name in the future */
        public const string FdUseTrustedRelayPoint = "Use_Trusted_Relay_Point";
        /* use full name in the future */
        public const string FdCallingPartyTransformationCssGuid = "CallingPartyTransformationCssGuid";
        /* use full name in the future */
        public const string FdGeolocationGuid = "GeolocationGuid";
        /* use full name in the future */
        public const string FdUseDevicePoolCallingPartyTransformationCSS = "Use_Device_Pool_Calling_Party_Transformation_CSS";
        /* use full name in the future */
        public const string FdSyncStatus = "Sync_Status";
        /* use full name in the future */
        public const string FdStatusDate = "Status_Date";
        /* use full name in the future */
        public const string FdRegistrationStatus = "Registration_Status";
        /* use full name in the future */
        public const string FdCTIMiscellaneous1 = "CTI_Miscellaneous_1";
        /* use full name in the future */
        public const string FdCTIMiscellaneous2 = "CTI_Miscellaneous_2";
        /* use full name in the future */
        public const string FdCTIMiscellaneous3 = "CTI_Miscellaneous_3";
        /* use full name in the future */
        public const string FdCTIMiscellaneous4 = "CTI_Miscellaneous_4";
        /* use full name in the future */
        public const string FdCTIMiscellaneous5 = "CTI_Miscellaneous_5";
    }

    /// <summary>
    /// SchemaName holds no state. Each method starts from the bare column name and, when
    /// includeTableName is true, prepends "CiscoCtiRoutePoint." with a dot and no quoting.
    /// </summary>
    public class SchemaName {
        public string TableOrViewName() {
            return "CiscoCtiRoutePoint";
        }

        /// <summary>
        /// Example: FnGUID() returns "GUID" and FnGUID(true) returns "CiscoCtiRoutePoint.GUID". The
        /// prefixed form keeps this table's GUID apart from a same-named column in a joined table.
        /// </summary>
        public string FnGUID(Boolean includeTableName=false) {
            var baseName = "GUID";
            if(includeTableName) {
                baseName = "CiscoCtiRoutePoint." + baseName;
            }
            return baseName;
        }
        public string FnCUCMGUID(Boolean includeTableName=false) {
            var baseName = "CUCMGUID";
            if(includeTableName) {
                baseName = "CiscoCtiRoutePoint." + baseName;
            }
            return baseName;
        }
        public string FnSwitchGUID(Boolean includeTableName=false) {
            var baseName = "SwitchGUID";
            if(includeTableName) {
                baseName = "CiscoCtiRoutePoint." + baseName;
            }
            return baseName;
        }
        /// <summary>
        /// The result is the database column name, not the property name: FnIPAddress(true) gives
        /// "CiscoCtiRoutePoint.IP_Address".
        /// </summary>
        public string FnIPAddress(Boolean includeTableName=false) {
            var baseName = "IP_Address";
            if(includeTableName) {
                baseName = "CiscoCtiRoutePoint." + baseName;
            }
            return baseName;
        }
        public string FnDeviceName(Boolean includeTableName=false) {
            var baseName = "Device_Name";
            if(includeTableName) {
                baseName = "CiscoCtiRoutePoint." + baseName;
            }
            return baseName;
        }
        public string FnDescription(Boolean includeTableName=false) {
            var baseName = "Description";
            if(includeTableName) {
                baseName = "CiscoCtiRoutePoint." + baseName;
            }
            return baseName;
        }
        public string FnDevicePoolGuid(Boolean includeTableName=false) {
            var baseName = "DevicePoolGuid";
            if(includeTableName) {
                baseName = "CiscoCtiRoutePoint." + baseName;
            }
            return baseName;
        }
        public string FnCommonDeviceConfigurationGuid(Boolean includeTableName=false) {
            var baseName = "CommonDeviceConfigurationGuid";
            if(includeTableName) {
                baseName = "CiscoCtiRoutePoint." + baseName;
            }
            return baseName;
        }
        public string FnCallingSearchSpaceGuid(Boolean includeTableName=false) {
            var baseName = "CallingSearchSpaceGuid";
            if(includeTableName) {
                baseName = "CiscoCtiRoutePoint." + baseName;
            }
            return baseName;
        }
        public string FnLocationGuid(Boolean includeTableName=false) {
            var baseName = "LocationGuid";
            if(includeTableName) {
                baseName = "CiscoCtiRoutePoint." + baseName;
            }
            return baseName;
        }
        public string FnUserLocaleGuid(Boolean includeTableName=false) {
            var baseName = "UserLocaleGuid";
            if(includeTableName) {
                baseName = "CiscoCtiRoutePoint." + baseName;
            }
            return baseName;
        }
        public string FnMediaResourceGroupListGuid(Boolean includeTableName=false) {
            var baseName = "MediaResourceGroupListGuid";
            if(includeTableName) {
                baseName = "CiscoCtiRoutePoint." + baseName;
            }
            return baseName;
        }
        public string FnNetworkHoldMohAudioSourceGuid(Boolean includeTableName=false) {
            var baseName = "NetworkHoldMohAudioSourceGuid";
            if(includeTableName) {
                baseName = "CiscoCtiRoutePoint." + baseName;
            }
            return baseName;
        }
        public string FnUserHoldMohAudioSourceGuid(Boolean includeTableName=false) {
            var baseName = "UserHoldMohAudioSourceGuid";
            if(includeTableName) {
                baseName = "CiscoCtiRoutePoint." + baseName;
            }
            return baseName;
        }
        /// <summary>
        /// FnUseTrustedRelayPoint(true) gives "CiscoCtiRoutePoint.Use_Trusted_Relay_Point", which
        /// matches the Column string on the Byte? property.
        /// </summary>
        public string FnUseTrustedRelayPoint(Boolean includeTableName=false) {
            var baseName = "Use_Trusted_Relay_Point";
            if(includeTableName) {
                baseName = "CiscoCtiRoutePoint." + baseName;
            }
            return baseName;
        }
        public string FnCallingPartyTransformationCssGuid(Boolean includeTableName=false) {
            var baseName = "CallingPartyTransformationCssGuid";
            if(includeTableName) {
                baseName = "CiscoCtiRoutePoint." + baseName;
            }
            return baseName;
        }
        public string FnGeolocationGuid(Boolean includeTableName=false) {
            var baseName = "GeolocationGuid";
            if(includeTableName) {
                baseName = "CiscoCtiRoutePoint." + baseName;
            }
            return baseName;
        }
        public string FnUseDevicePoolCallingPartyTransformationCSS(Boolean includeTableName=false) {
            var baseName = "Use_Device_Pool_Calling_Party_Transformation_CSS";
            if(includeTableName) {
                baseName = "CiscoCtiRoutePoint." + baseName;
            }
            return baseName;
        }
        public string FnSyncStatus(Boolean includeTableName=false) {
            var baseName = "Sync_Status";
            if(includeTableName) {
                baseName = "CiscoCtiRoutePoint." + baseName;
            }
            return baseName;
        }
        /// <summary>
        /// Because the parameter defaults to false, FnStatusDate() yields just "Status_Date".
        /// </summary>
        public string FnStatusDate(Boolean includeTableName=false) {
            var baseName = "Status_Date";
            if(includeTableName) {
                baseName = "CiscoCtiRoutePoint." + baseName;
            }
            return baseName;
        }
        public string FnRegistrationStatus(Boolean includeTableName=false) {
            var baseName = "Registration_Status";
            if(includeTableName) {
                baseName = "CiscoCtiRoutePoint." + baseName;
            }
            return baseName;
        }
        /// <summary>
        /// Five near-identical methods follow for CTI_Miscellaneous_1 to _5. A wrong digit in any
        /// literal would point a query at another existing column without any compile error.
        /// </summary>
        public string FnCTIMiscellaneous1(Boolean includeTableName=false) {
            var baseName = "CTI_Miscellaneous_1";
            if(includeTableName) {
                baseName = "CiscoCtiRoutePoint." + baseName;
            }
            return baseName;
        }
        public string FnCTIMiscellaneous2(Boolean includeTableName=false) {
            var baseName = "CTI_Miscellaneous_2";
            if(includeTableName) {
                baseName = "CiscoCtiRoutePoint." + baseName;
            }
            return baseName;
        }
        public string FnCTIMiscellaneous3(Boolean includeTableName=false) {
            var baseName = "CTI_Miscellaneous_3";
            if(includeTableName) {
                baseName = "CiscoCtiRoutePoint." + baseName;
            }
            return baseName;
        }
        public string FnCTIMiscellaneous4(Boolean includeTableName=false) {
            var baseName = "CTI_Miscellaneous_4";
            if(includeTableName) {
                baseName = "CiscoCtiRoutePoint." + baseName;
            }
            return baseName;
        }
        /// <summary>
        /// FnCTIMiscellaneous5(true) returns "CiscoCtiRoutePoint.CTI_Miscellaneous_5". Together
        /// these methods cover every column declared in DTOBasic.
        /// </summary>
        public string FnCTIMiscellaneous5(Boolean includeTableName=false) {
            var baseName = "CTI_Miscellaneous_5";
            if(includeTableName) {
                baseName = "CiscoCtiRoutePoint." + baseName;
            }
            return baseName;
        }
    }
}   // end of namespace
