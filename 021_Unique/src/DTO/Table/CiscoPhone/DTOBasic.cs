/*
 * Maps one CiscoPhone row onto a class that two mappers read at once: the Unique.Utilities
 * reflection attributes and the NPoco attributes each name every column, and with ExplicitColumns
 * NPoco maps only properties that carry its own Column attribute. The table name comes from the
 * constant SchemaName.TableName, so the class attributes and SchemaName share one spelling of it.
 * Nullable types mark the columns that may be empty. The non-nullable ones (GUID, SwitchGUID,
 * Publishing) hold their type's default when unset. Translate reads the DeviceClass byte of a row
 * as an enum.
 */
using System;
using Unique.CoreBase.DTO;
using Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;

namespace Unique.DTO.Table.CiscoPhone
{
    /// <summary>
    /// A row of the CiscoPhone table (columns as in Lib/Model/Display/Tables/CiscoPhone.cs). Property
    /// names are the column names without underscores, as the client's field-by-field merges look
    /// them up; both Column attributes name the column.
    /// </summary>
    [Serializable]
    [TableOrView(SchemaName.TableName)]
    [TableName(SchemaName.TableName)]
    [Unique.Lib.NPoco.PrimaryKey("GUID")]
    [ExplicitColumns]
    public class DTOBasic : IDTOBase, GUIDField
    {
        /// <summary>
        /// The key is declared twice, by the reflection PrimaryKey attribute here and by the NPoco
        /// PrimaryKey("GUID") on the class, and both must keep naming the same column.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.PrimaryKey]
        [Unique.Utilities.DTO.Reflection.Column("GUID")]
        [Unique.Lib.NPoco.Column("GUID")]
        public Guid GUID { get; set; }

        /// <summary>
        /// Guid? lets the column be empty: null means no value, while Guid.Empty would be an actual
        /// key value.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("CUCMGUID")]
        [Unique.Lib.NPoco.Column("CUCMGUID")]
        public Guid? CUCMGUID { get; set; }

        /// <summary>
        /// Not nullable, so an unset instance holds Guid.Empty rather than null.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("SwitchGUID")]
        [Unique.Lib.NPoco.Column("SwitchGUID")]
        public Guid SwitchGUID { get; set; }

        /// <summary>
        /// String columns may be null, and a null and an empty string are different values here.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Device_Name")]
        [Unique.Lib.NPoco.Column("Device_Name")]
        public string DeviceName { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("MAC_Address")]
        [Unique.Lib.NPoco.Column("MAC_Address")]
        public string MACAddress { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("IP_Address")]
        [Unique.Lib.NPoco.Column("IP_Address")]
        public string IPAddress { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Protocol")]
        [Unique.Lib.NPoco.Column("Protocol")]
        public string Protocol { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Registration_Status")]
        [Unique.Lib.NPoco.Column("Registration_Status")]
        public string RegistrationStatus { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("PhoneModelGUID")]
        [Unique.Lib.NPoco.Column("PhoneModelGUID")]
        public Guid? PhoneModelGUID { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("PhoneTemplateGUID")]
        [Unique.Lib.NPoco.Column("PhoneTemplateGUID")]
        public Guid? PhoneTemplateGUID { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Device_Pool")]
        [Unique.Lib.NPoco.Column("Device_Pool")]
        public string DevicePool { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("SiteGUID")]
        [Unique.Lib.NPoco.Column("SiteGUID")]
        public Guid? SiteGUID { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("OrganizationGUID")]
        [Unique.Lib.NPoco.Column("OrganizationGUID")]
        public Guid? OrganizationGUID { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("End_User")]
        [Unique.Lib.NPoco.Column("End_User")]
        public string EndUser { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Description")]
        [Unique.Lib.NPoco.Column("Description")]
        public string Description { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Sync_Status")]
        [Unique.Lib.NPoco.Column("Sync_Status")]
        public string SyncStatus { get; set; }

        /// <summary>
        /// The only date column in this class, and it is nullable, so a row with no status time
        /// keeps null instead of DateTime.MinValue.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Status_Date")]
        [Unique.Lib.NPoco.Column("Status_Date")]
        public DateTime? StatusDate { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Login_User_ID")]
        [Unique.Lib.NPoco.Column("Login_User_ID")]
        public string LoginUserID { get; set; }

        /// <summary>
        /// Kept as a raw byte. Translate.GetDeviceClass casts it to DeviceClass and gives
        /// DeviceClass.NOTHING when it is null.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Device_Class")]
        [Unique.Lib.NPoco.Column("Device_Class")]
        public byte? DeviceClass { get; set; }

        /// <summary>
        /// Five free-text columns, numbered 1 to 5 in both the property name and the column name.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("CUCM_Miscellaneous_1")]
        [Unique.Lib.NPoco.Column("CUCM_Miscellaneous_1")]
        public string CUCMMiscellaneous1 { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("CUCM_Miscellaneous_2")]
        [Unique.Lib.NPoco.Column("CUCM_Miscellaneous_2")]
        public string CUCMMiscellaneous2 { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("CUCM_Miscellaneous_3")]
        [Unique.Lib.NPoco.Column("CUCM_Miscellaneous_3")]
        public string CUCMMiscellaneous3 { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("CUCM_Miscellaneous_4")]
        [Unique.Lib.NPoco.Column("CUCM_Miscellaneous_4")]
        public string CUCMMiscellaneous4 { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("CUCM_Miscellaneous_5")]
        [Unique.Lib.NPoco.Column("CUCM_Miscellaneous_5")]
        public string CUCMMiscellaneous5 { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Publishing")]
        [Unique.Lib.NPoco.Column("Publishing")]
        public byte Publishing { get; set; }

        /// <summary>
        /// Spelled Guid rather than GUID, alike in the property, the column and
        /// SchemaName.FnGatewayMemberGuid.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("GatewayMemberGuid")]
        [Unique.Lib.NPoco.Column("GatewayMemberGuid")]
        public Guid? GatewayMemberGuid { get; set; }
    }
}
