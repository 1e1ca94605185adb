/*
 * Maps one row of the CALTETIXStationLineParameter table to a plain object. Each column property
 * carries two column attributes: the project's own Column, read by its reflection helpers, and
 * NPoco's Column, read by the NPoco mapper. Both must name the same column. GUID is declared the
 * primary key for both mappers. Copy gives a second instance that the caller can change on its
 * own.
 */
using System;
using Unique.CoreBase.DTO;
using Unique.Utilities.DTO.Reflection;

namespace Unique.DTO.Table.CALTETIXStationLineParameter
{
    /// <summary>
    /// Every property has two column attributes, so renaming a column means editing both attributes
    /// and the matching SchemaDef constant. If only one is changed, one mapper will read the column
    /// and the other will not.
    /// </summary>
    [Serializable]
    [TableOrView("CALTETIXStationLineParameter")]
    [Lib.NPoco.TableName("CALTETIXStationLineParameter")]
    [Lib.NPoco.PrimaryKey("GUID")]
    [Lib.NPoco.ExplicitColumns]
    public class DTOBasic : ICaltetixLineParameter, IDTOBase, GUIDField
    {
        /// <summary>
        /// The key is declared twice: here through [PrimaryKey] for the project's reflection, and
        /// through PrimaryKey("GUID") on the class for NPoco.
        /// </summary>
        [PrimaryKey]
        [Column("GUID")]
        [Lib.NPoco.Column("GUID")]
        public Guid GUID { get; set; }
        /// <summary>
        /// This is the key of the parent station row. It is a non-nullable Guid, so it always holds
        /// a value, unlike the nullable settings below it.
        /// </summary>
        [Column("CALTETIXStationGUID")]
        [Lib.NPoco.Column("CALTETIXStationGUID")]
        public Guid CALTETIXStationGUID { get; set; }
        [Column("Line_Account_Returned")]
        [Lib.NPoco.Column("Line_Account_Returned")]
        public string LineAccountReturned { get; set; }
        [Column("Line_Label")]
        [Lib.NPoco.Column("Line_Label")]
        public string LineLabel { get; set; }
        [Column("Line_Keys")]
        [Lib.NPoco.Column("Line_Keys")]
        public string LineKeys { get; set; }
        [Column("Primary_Registrar_Address")]
        [Lib.NPoco.Column("Primary_Registrar_Address")]
        public string PrimaryRegistrarAddress { get; set; }
        /// <summary>
        /// A nullable Byte can tell a NULL column apart from a stored 0. Code that reads it must
        /// check HasValue before it uses Value.
        /// </summary>
        [Column("Primary_Registrar_Address_Type")]
        [Lib.NPoco.Column("Primary_Registrar_Address_Type")]
        public Byte? PrimaryRegistrarAddressType { get; set; }
        /// <summary>
        /// A port is kept as a nullable Int32, so a NULL column is read as null and not as a port
        /// number.
        /// </summary>
        [Column("Primary_Registrar_Port")]
        [Lib.NPoco.Column("Primary_Registrar_Port")]
        public Int32? PrimaryRegistrarPort { get; set; }
        [Column("Primary_Registrar_Transport_Type")]
        [Lib.NPoco.Column("Primary_Registrar_Transport_Type")]
        public Byte? PrimaryRegistrarTransportType { get; set; }
        [Column("Secondary_Registrar_Address")]
        [Lib.NPoco.Column("Secondary_Registrar_Address")]
        public string SecondaryRegistrarAddress { get; set; }
        [Column("Secondary_Registrar_Port")]
        [Lib.NPoco.Column("Secondary_Registrar_Port")]
        public Int32? SecondaryRegistrarPort { get; set; }
        [Column("Outbound_Proxy_Address")]
        [Lib.NPoco.Column("Outbound_Proxy_Address")]
        public string OutboundProxyAddress { get; set; }
        [Column("Outbound_Proxy_Address_Type")]
        [Lib.NPoco.Column("Outbound_Proxy_Address_Type")]
        public Byte? OutboundProxyAddressType { get; set; }
        [Column("Outbound_Proxy_Port")]
        [Lib.NPoco.Column("Outbound_Proxy_Port")]
        public Int32? OutboundProxyPort { get; set; }
        [Column("Outbound_Proxy_Transport_Type")]
        [Lib.NPoco.Column("Outbound_Proxy_Transport_Type")]
        public Byte? OutboundProxyTransportType { get; set; }
        /// <summary>
        /// This flag is a nullable Byte, not a bool. The mapper stores it as a number, and null is
        /// a third state next to 0 and any other value.
        /// </summary>
        [Column("Backup_Server_Enabled")]
        [Lib.NPoco.Column("Backup_Server_Enabled")]
        public Byte? BackupServerEnabled { get; set; }
        [Column("Backup_Server_Address")]
        [Lib.NPoco.Column("Backup_Server_Address")]
        public string BackupServerAddress { get; set; }
        [Column("Backup_Server_Port")]
        [Lib.NPoco.Column("Backup_Server_Port")]
        public Int32? BackupServerPort { get; set; }
        [Column("Backup_Server_Outbound_Proxy_Address")]
        [Lib.NPoco.Column("Backup_Server_Outbound_Proxy_Address")]
        public string BackupServerOutboundProxyAddress { get; set; }
        [Column("Registration_Expiry")]
        [Lib.NPoco.Column("Registration_Expiry")]
        public Int32? RegistrationExpiry { get; set; }
        [Column("VM_Address")]
        [Lib.NPoco.Column("VM_Address")]
        public string VMAddress { get; set; }
        [Column("MWI_Enabled")]
        [Lib.NPoco.Column("MWI_Enabled")]
        public Byte? MWIEnabled { get; set; }
        [Column("Instant_Msg_Enabled")]
        [Lib.NPoco.Column("Instant_Msg_Enabled")]
        public Byte? InstantMsgEnabled { get; set; }
        [Column("Show_Missed_Call")]
        [Lib.NPoco.Column("Show_Missed_Call")]
        public Byte? ShowMissedCall { get; set; }
        [Column("One_Touch_VM")]
        [Lib.NPoco.Column("One_Touch_VM")]
        public Byte? OneTouchVM { get; set; }
        [Column("Override_Server_Certificate_Validation")]
        [Lib.NPoco.Column("Override_Server_Certificate_Validation")]
        public Byte? OverrideServerCertificateValidation { get; set; }
        [Column("Server_Certificate_Validation")]
        [Lib.NPoco.Column("Server_Certificate_Validation")]
        public Byte? ServerCertificateValidation { get; set; }
        [Column("Override_System_Certificate_From_Phone")]
        [Lib.NPoco.Column("Override_System_Certificate_From_Phone")]
        public Byte? OverrideSystemCertificateFromPhone { get; set; }
        [Column("Phone_Certificate")]
        [Lib.NPoco.Column("Phone_Certificate")]
        public string PhoneCertificate { get; set; }
        [Column("Service_URL")]
        [Lib.NPoco.Column("Service_URL")]
        public string ServiceURL { get; set; }
        [Column("Corporate_Directory_URL")]
        [Lib.NPoco.Column("Corporate_Directory_URL")]
        public string CorporateDirectoryURL { get; set; }
        [Column("Idle_Screen_URL")]
        [Lib.NPoco.Column("Idle_Screen_URL")]
        public string IdleScreenURL { get; set; }
        /// <summary>
        /// RefreshRate is a string, unlike the numeric timer and port columns, so the mapper does
        /// no number parsing or range check on it.
        /// </summary>
        [Column("Refresh_Rate")]
        [Lib.NPoco.Column("Refresh_Rate")]
        public string RefreshRate { get; set; }
        [Column("SMP_Out_Of_Range_Timer")]
        [Lib.NPoco.Column("SMP_Out_Of_Range_Timer")]
        public Byte? SMPOutOfRangeTimer { get; set; }

        /// <summary>
        /// MemberwiseClone makes a shallow copy. Every property here is a Guid, a string, or a
        /// nullable value type, so changing a property on the copy never changes the original.
        /// </summary>
        public DTOBasic Copy() { return (DTOBasic)(MemberwiseClone()); }

    }
}
