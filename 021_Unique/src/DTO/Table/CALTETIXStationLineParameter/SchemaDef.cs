/*
 * Holds the table name and one column name for each DTOBasic property as compile-time constants.
 * SchemaName reads these to build plain or table-qualified column names. Because they are const,
 * the values are copied into every assembly that uses them when that assembly is compiled.
 */
using Unique.CoreBase.DTO;
using Unique.Utilities.DTO.Reflection;

namespace Unique.DTO.Table.CALTETIXStationLineParameter
{
    /// <summary>
    /// Column names for the CALTETIXStationLineParameter table. They must match the column attributes on
    /// DTOBasic character for character.
    /// </summary>
    public class SchemaDef
    {
        /// <summary>
        /// This is the same text as the TableOrView and NPoco TableName attributes on DTOBasic.
        /// SchemaName also uses it as the prefix for qualified names.
        /// </summary>
        public const string TableOrViewName = "CALTETIXStationLineParameter";
        public const string FdGUID = "GUID";
        /// <summary>
        /// This is the parent key column. It is the one to use when filtering a station's line
        /// parameters.
        /// </summary>
        public const string FdCALTETIXStationGUID = "CALTETIXStationGUID";
        public const string FdLineAccountReturned = "Line_Account_Returned";
        public const string FdLineLabel = "Line_Label";
        public const string FdLineKeys = "Line_Keys";
        public const string FdPrimaryRegistrarAddress = "Primary_Registrar_Address";
        public const string FdPrimaryRegistrarAddressType = "Primary_Registrar_Address_Type";
        public const string FdPrimaryRegistrarPort = "Primary_Registrar_Port";
        public const string FdPrimaryRegistrarTransportType = "Primary_Registrar_Transport_Type";
        public const string FdSecondaryRegistrarAddress = "Secondary_Registrar_Address";
        public const string FdSecondaryRegistrarPort = "Secondary_Registrar_Port";
        public const string FdOutboundProxyAddress = "Outbound_Proxy_Address";
        public const string FdOutboundProxyAddressType = "Outbound_Proxy_Address_Type";
        public const string FdOutboundProxyPort = "Outbound_Proxy_Port";
        public const string FdOutboundProxyTransportType = "Outbound_Proxy_Transport_Type";
        public const string FdBackupServerEnabled = "Backup_Server_Enabled";
        public const string FdBackupServerAddress = "Backup_Server_Address";
        public const string FdBackupServerPort = "Backup_Server_Port";
        public const string FdBackupServerOutboundProxyAddress = "Backup_Server_Outbound_Proxy_Address";
        public const string FdRegistrationExpiry = "Registration_Expiry";
        public const string FdVMAddress = "VM_Address";
        public const string FdMWIEnabled = "MWI_Enabled";
        public const string FdInstantMsgEnabled = "Instant_Msg_Enabled";
        public const string FdShowMissedCall = "Show_Missed_Call";
        public const string FdOneTouchVM = "One_Touch_VM";
        public const string FdOverrideServerCertificateValidation = "Override_Server_Certificate_Validation";
        public const string FdServerCertificateValidation = "Server_Certificate_Validation";
        public const string FdOverrideSystemCertificateFromPhone = "Override_System_Certificate_From_Phone";
        public const string FdPhoneCertificate = "Phone_Certificate";
        public const string FdServiceURL = "Service_URL";
        public const string FdCorporateDirectoryURL = "Corporate_Directory_URL";
        public const string FdIdleScreenURL = "Idle_Screen_URL";
        public const string FdRefreshRate = "Refresh_Rate";
        /// <summary>
        /// There are 34 column constants in all, one for each DTOBasic property. Keep the two lists
        /// the same length when a column is added or removed.
        /// </summary>
        public const string FdSMPOutOfRangeTimer = "SMP_Out_Of_Range_Timer";
    }
}
