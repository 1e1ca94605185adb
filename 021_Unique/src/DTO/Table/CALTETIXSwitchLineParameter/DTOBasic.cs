/*
 * Carries one CALTETIXSwitchLineParameter row, keyed by GUID and linked to a switch through
 * SwitchGUID, with registrar, proxy, backup-server, messaging, certificate and URL settings. Text
 * settings are strings, and numeric or flag settings are nullable Byte or Int32, so a database
 * NULL reaches callers as null rather than zero. The column names here must equal the SchemaDef
 * constants and SchemaName results for the same table. Copy gives a duplicate whose properties can
 * be changed without affecting the original.
 */
using System;
using Unique.CoreBase.DTO;
using Unique.Utilities.DTO.Reflection;
using Unique.Lib.NPoco;

namespace Unique.DTO.Table.CALTETIXSwitchLineParameter
{
    /// <summary>
    /// Maps one row of per-switch line settings. Both attribute sets must name the same table, key
    /// and columns, and ExplicitColumns leaves any property without a Column attribute unmapped. It
    /// implements ICaltetixLineParameter from the CALTETIXStationLineParameter namespace, so members that
    /// interface requires must stay on this class.
    /// </summary>
    [Serializable]
    [TableOrView("CALTETIXSwitchLineParameter")]
    [TableName("CALTETIXSwitchLineParameter")]
    [Unique.Lib.NPoco.PrimaryKey("GUID")]
    [ExplicitColumns]
    public class DTOBasic : CALTETIXStationLineParameter.ICaltetixLineParameter, IDTOBase, GUIDField
    {        
        /// <summary>
        /// Both the reflection PrimaryKey marker and the class-level NPoco PrimaryKey("GUID") point
        /// at this property, so renaming the key means updating both.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.PrimaryKey]
        [Unique.Utilities.DTO.Reflection.Column("GUID")]
        [Unique.Lib.NPoco.Column("GUID")]
        public Guid GUID { get; set; }
        
        /// <summary>
        /// Unlike the pickup-group DTO, this class does not declare ISwitchGUIDField, so code typed
        /// to that interface cannot take it even though the property exists.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("SwitchGUID")]
        [Unique.Lib.NPoco.Column("SwitchGUID")]
        public Guid SwitchGUID { get; set; }
        
        /// <summary>
        /// String settings keep null and the empty string as different values in this object.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Line_Account_Returned")]
        [Unique.Lib.NPoco.Column("Line_Account_Returned")]
        public String LineAccountReturned { get; set; }
        
        [Unique.Utilities.DTO.Reflection.Column("Line_Label")]
        [Unique.Lib.NPoco.Column("Line_Label")]
        public String LineLabel { get; set; }
        
        [Unique.Utilities.DTO.Reflection.Column("Line_Keys")]
        [Unique.Lib.NPoco.Column("Line_Keys")]
        public String LineKeys { get; set; }
        
        [Unique.Utilities.DTO.Reflection.Column("Primary_Registrar_Address")]
        [Unique.Lib.NPoco.Column("Primary_Registrar_Address")]
        public String PrimaryRegistrarAddress { get; set; }
        
        /// <summary>
        /// The address type is held as a nullable byte, and this class gives no meaning to any
        /// particular value.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Primary_Registrar_Address_Type")]
        [Unique.Lib.NPoco.Column("Primary_Registrar_Address_Type")]
        public Byte? PrimaryRegistrarAddressType { get; set; }
        
        /// <summary>
        /// Int32? holds any integer or null, and this class places no range on the value.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Primary_Registrar_Port")]
        [Unique.Lib.NPoco.Column("Primary_Registrar_Port")]
        public Int32? PrimaryRegistrarPort { get; set; }
        
        [Unique.Utilities.DTO.Reflection.Column("Primary_Registrar_Transport_Type")]
        [Unique.Lib.NPoco.Column("Primary_Registrar_Transport_Type")]
        public Byte? PrimaryRegistrarTransportType { get; set; }
        
        /// <summary>
        /// The secondary registrar has only address and port columns, with no address-type or
        /// transport-type columns like the primary registrar and outbound proxy have.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Secondary_Registrar_Address")]
        [Unique.Lib.NPoco.Column("Secondary_Registrar_Address")]
        public String SecondaryRegistrarAddress { get; set; }
        
        [Unique.Utilities.DTO.Reflection.Column("Secondary_Registrar_Port")]
        [Unique.Lib.NPoco.Column("Secondary_Registrar_Port")]
        public Int32? SecondaryRegistrarPort { get; set; }
        
        [Unique.Utilities.DTO.Reflection.Column("Outbound_Proxy_Address")]
        [Unique.Lib.NPoco.Column("Outbound_Proxy_Address")]
        public String OutboundProxyAddress { get; set; }
        
        [Unique.Utilities.DTO.Reflection.Column("Outbound_Proxy_Address_Type")]
        [Unique.Lib.NPoco.Column("Outbound_Proxy_Address_Type")]
        public Byte? OutboundProxyAddressType { get; set; }
        
        [Unique.Utilities.DTO.Reflection.Column("Outbound_Proxy_Port")]
        [Unique.Lib.NPoco.Column("Outbound_Proxy_Port")]
        public Int32? OutboundProxyPort { get; set; }
        
        [Unique.Utilities.DTO.Reflection.Column("Outbound_Proxy_Transport_Type")]
        [Unique.Lib.NPoco.Column("Outbound_Proxy_Transport_Type")]
        public Byte? OutboundProxyTransportType { get; set; }
        
        /// <summary>
        /// This is a Byte? rather than a bool, so null, 0 and any other byte value are separate
        /// states; the meaning of non-zero values is not set here.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Backup_Server_Enabled")]
        [Unique.Lib.NPoco.Column("Backup_Server_Enabled")]
        public Byte? BackupServerEnabled { get; set; }
        
        [Unique.Utilities.DTO.Reflection.Column("Backup_Server_Address")]
        [Unique.Lib.NPoco.Column("Backup_Server_Address")]
        public String BackupServerAddress { get; set; }
        
        /// <summary>
        /// The backup server has an address, a port and its own outbound proxy address, but no port
        /// or transport type for that proxy.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Backup_Server_Port")]
        [Unique.Lib.NPoco.Column("Backup_Server_Port")]
        public Int32? BackupServerPort { get; set; }
        
        [Unique.Utilities.DTO.Reflection.Column("Backup_Server_Outbound_Proxy_Address")]
        [Unique.Lib.NPoco.Column("Backup_Server_Outbound_Proxy_Address")]
        public String BackupServerOutboundProxyAddress { get; set; }
        
        /// <summary>
        /// Nullable Int32, so a row with no stored expiry reads as null and not as 0.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Registration_Expiry")]
        [Unique.Lib.NPoco.Column("Registration_Expiry")]
        public Int32? RegistrationExpiry { get; set; }
        
        [Unique.Utilities.DTO.Reflection.Column("VM_Address")]
        [Unique.Lib.NPoco.Column("VM_Address")]
        public String VMAddress { get; set; }
        
        [Unique.Utilities.DTO.Reflection.Column("MWI_Enabled")]
        [Unique.Lib.NPoco.Column("MWI_Enabled")]
        public Byte? MWIEnabled { get; set; }
        
        [Unique.Utilities.DTO.Reflection.Column("Instant_Msg_Enabled")]
        [Unique.Lib.NPoco.Column("Instant_Msg_Enabled")]
        public Byte? InstantMsgEnabled { get; set; }
        
        [Unique.Utilities.DTO.Reflection.Column("Show_Missed_Call")]
        [Unique.Lib.NPoco.Column("Show_Missed_Call")]
        public Byte? ShowMissedCall { get; set; }
        
        [Unique.Utilities.DTO.Reflection.Column("One_Touch_VM")]
        [Unique.Lib.NPoco.Column("One_Touch_VM")]
        public Byte? OneTouchVM { get; set; }
        
        /// <summary>
        /// Override_Server_Certificate_Validation and Server_Certificate_Validation are separate
        /// byte columns, and this class does not tie one to the other.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Override_Server_Certificate_Validation")]
        [Unique.Lib.NPoco.Column("Override_Server_Certificate_Validation")]
        public Byte? OverrideServerCertificateValidation { get; set; }
        
        [Unique.Utilities.DTO.Reflection.Column("Server_Certificate_Validation")]
        [Unique.Lib.NPoco.Column("Server_Certificate_Validation")]
        public Byte? ServerCertificateValidation { get; set; }
        
        [Unique.Utilities.DTO.Reflection.Column("Override_System_Certificate_From_Phone")]
        [Unique.Lib.NPoco.Column("Override_System_Certificate_From_Phone")]
        public Byte? OverrideSystemCertificateFromPhone { get; set; }
        
        /// <summary>
        /// Certificate content is stored as a plain String, and this class does not parse it.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Phone_Certificate")]
        [Unique.Lib.NPoco.Column("Phone_Certificate")]
        public String PhoneCertificate { get; set; }
        
        [Unique.Utilities.DTO.Reflection.Column("Service_URL")]
        [Unique.Lib.NPoco.Column("Service_URL")]
        public String ServiceURL { get; set; }
        
        [Unique.Utilities.DTO.Reflection.Column("Corporate_Directory_URL")]
        [Unique.Lib.NPoco.Column("Corporate_Directory_URL")]
        public String CorporateDirectoryURL { get; set; }
        
        [Unique.Utilities.DTO.Reflection.Column("Idle_Screen_URL")]
        [Unique.Lib.NPoco.Column("Idle_Screen_URL")]
        public String IdleScreenURL { get; set; }
        
        /// <summary>
        /// RefreshRate is a String, unlike the numeric Int32? and Byte? settings, so any numeric
        /// use needs parsing by the caller.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Refresh_Rate")]
        [Unique.Lib.NPoco.Column("Refresh_Rate")]
        public String RefreshRate { get; set; }
        
        /// <summary>
        /// A Byte?, so DTOBasic can hold only values from 0 to 255 or null for this timer.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("SMP_Out_Of_Range_Timer")]
        [Unique.Lib.NPoco.Column("SMP_Out_Of_Range_Timer")]
        public Byte? SMPOutOfRangeTimer { get; set; }
        
            
        public DTOBasic Copy()
        {
            // MemberwiseClone copies each field, and since every field is a Guid, a string or a
            // nullable value type, changing a property on the copy leaves the original unchanged.
            return (DTOBasic)this.MemberwiseClone();
        }

    }
}
