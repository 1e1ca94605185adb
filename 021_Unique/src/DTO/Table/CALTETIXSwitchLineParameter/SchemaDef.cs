/*
 * Lists the CALTETIXSwitchLineParameter table name and one constant per DTOBasic column, each
 * named Fd plus the property name with the column name as its value.
 */
namespace Unique.DTO.Table.CALTETIXSwitchLineParameter
{
    public class SchemaDef
    {
        /// <summary>
        /// These are const fields, so each value is copied into every assembly that uses it at
        /// compile time; after a value changes, dependent assemblies must be rebuilt or they keep
        /// the old text.
        /// </summary>
        public const string TableOrViewName = "CALTETIXSwitchLineParameter";
        
        /// <summary>
        /// Same text as FnGUID() in SchemaName and the GUID Column attributes, but with no
        /// qualified form, so callers add "CALTETIXSwitchLineParameter." themselves when a join
        /// needs it.
        /// </summary>
        public const string FdGUID = "GUID";
         
        public const string FdSwitchGUID = "SwitchGUID";
         
        public const string FdLineAccountReturned = "Line_Account_Returned";
         
        public const string FdLineLabel = "Line_Label";
         
        public const string FdLineKeys = "Line_Keys";
         
        public const string FdPrimaryRegistrarAddress = "Primary_Registrar_Address";
         
        /// <summary>
        /// Fd names drop the underscores of their values: FdPrimaryRegistrarAddressType holds
        /// "Primary_Registrar_Address_Type".
        /// </summary>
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
         
        /// <summary>
        /// Acronyms stay whole: FdVMAddress is "VM_Address", and FdMWIEnabled below is
        /// "MWI_Enabled".
        /// </summary>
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
        /// SMPOutOfRangeTimer splits into SMP_Out_Of_Range_Timer, each capitalised word taking its
        /// own part.
        /// </summary>
        public const string FdSMPOutOfRangeTimer = "SMP_Out_Of_Range_Timer";
         
    }
}
