/*
 * Returns the CALTETIXSwitchLineParameter table name and each of its 34 column names as plain text
 * for SQL. Each column method starts from the bare column literal and prepends
 * "CALTETIXSwitchLineParameter." only when includeTableName is true, so the default call gives the
 * unqualified name. None of the methods reads instance state, so every instance returns the same
 * results.
 */
using System;
using System.Data.Common;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;

namespace Unique.DTO.Table.CALTETIXSwitchLineParameter
{
    /// <summary>
    /// Column-name source for CALTETIXSwitchLineParameter, one method per column. Every string must
    /// equal the matching SchemaDef constant and DTOBasic Column attribute. Nothing checks this at
    /// compile time, so a typo shows up only when a query using the name runs.
    /// </summary>
    public class SchemaName 
    {
        public String TableOrViewName() 
        {
            return "CALTETIXSwitchLineParameter";
        }
        
        /// <summary>
        /// includeTableName adds the table name and a dot: FnGUID(true) returns
        /// "CALTETIXSwitchLineParameter.GUID". Use the qualified form whenever another table in the same
        /// statement also has a GUID column, as CALTETIXProfile and CALTETIXPickupGroup do.
        /// </summary>
        public String FnGUID(bool includeTableName = false) 
        {
            var name = "GUID";
            if (includeTableName)
            {
                name = "CALTETIXSwitchLineParameter." + name;
            }
            return name;
        }
         
        /// <summary>
        /// SwitchGUID also appears in CALTETIXProfile and CALTETIXPickupGroup, so a join on it is ambiguous
        /// without includeTableName.
        /// </summary>
        public String FnSwitchGUID(bool includeTableName = false) 
        {
            var name = "SwitchGUID";
            if (includeTableName)
            {
                name = "CALTETIXSwitchLineParameter." + name;
            }
            return name;
        }
         
        /// <summary>
        /// FnLineAccountReturned(true) returns "CALTETIXSwitchLineParameter.Line_Account_Returned",
        /// and the default call returns "Line_Account_Returned".
        /// </summary>
        public String FnLineAccountReturned(bool includeTableName = false) 
        {
            var name = "Line_Account_Returned";
            if (includeTableName)
            {
                name = "CALTETIXSwitchLineParameter." + name;
            }
            return name;
        }
         
        /// <summary>
        /// Line_Label does not occur in the other tables shown, so the bare name is unambiguous in
        /// joins with them.
        /// </summary>
        public String FnLineLabel(bool includeTableName = false) 
        {
            var name = "Line_Label";
            if (includeTableName)
            {
                name = "CALTETIXSwitchLineParameter." + name;
            }
            return name;
        }
         
        /// <summary>
        /// Line_Keys maps to the String property LineKeys, so DTOBasic holds the value as text, not
        /// as a number.
        /// </summary>
        public String FnLineKeys(bool includeTableName = false) 
        {
            var name = "Line_Keys";
            if (includeTableName)
            {
                name = "CALTETIXSwitchLineParameter." + name;
            }
            return name;
        }
         
        /// <summary>
        /// The primary registrar's address column; its address type, port and transport type have
        /// their own methods after this one.
        /// </summary>
        public String FnPrimaryRegistrarAddress(bool includeTableName = false) 
        {
            var name = "Primary_Registrar_Address";
            if (includeTableName)
            {
                name = "CALTETIXSwitchLineParameter." + name;
            }
            return name;
        }
         
        /// <summary>
        /// Names the column read into Byte? PrimaryRegistrarAddressType, so filters on it compare
        /// small integers, and NULL is possible.
        /// </summary>
        public String FnPrimaryRegistrarAddressType(bool includeTableName = false) 
        {
            var name = "Primary_Registrar_Address_Type";
            if (includeTableName)
            {
                name = "CALTETIXSwitchLineParameter." + name;
            }
            return name;
        }
         
        /// <summary>
        /// A port column read into Int32?; with true the text is
        /// "CALTETIXSwitchLineParameter.Primary_Registrar_Port".
        /// </summary>
        public String FnPrimaryRegistrarPort(bool includeTableName = false) 
        {
            var name = "Primary_Registrar_Port";
            if (includeTableName)
            {
                name = "CALTETIXSwitchLineParameter." + name;
            }
            return name;
        }
         
        /// <summary>
        /// The primary registrar's transport type, held as Byte? in DTOBasic.
        /// </summary>
        public String FnPrimaryRegistrarTransportType(bool includeTableName = false) 
        {
            var name = "Primary_Registrar_Transport_Type";
            if (includeTableName)
            {
                name = "CALTETIXSwitchLineParameter." + name;
            }
            return name;
        }
         
        /// <summary>
        /// The secondary registrar has only this address method and a port method, with no type or
        /// transport column to name.
        /// </summary>
        public String FnSecondaryRegistrarAddress(bool includeTableName = false) 
        {
            var name = "Secondary_Registrar_Address";
            if (includeTableName)
            {
                name = "CALTETIXSwitchLineParameter." + name;
            }
            return name;
        }
         
        /// <summary>
        /// The secondary registrar's port, read into Int32? SecondaryRegistrarPort.
        /// </summary>
        public String FnSecondaryRegistrarPort(bool includeTableName = false) 
        {
            var name = "Secondary_Registrar_Port";
            if (includeTableName)
            {
                name = "CALTETIXSwitchLineParameter." + name;
            }
            return name;
        }
         
        /// <summary>
        /// The outbound proxy columns follow the primary registrar's four-part pattern of address,
        /// address type, port and transport type.
        /// </summary>
        public String FnOutboundProxyAddress(bool includeTableName = false) 
        {
            var name = "Outbound_Proxy_Address";
            if (includeTableName)
            {
                name = "CALTETIXSwitchLineParameter." + name;
            }
            return name;
        }
         
        /// <summary>
        /// A Byte? column in the same pattern as Primary_Registrar_Address_Type, here for the
        /// outbound proxy.
        /// </summary>
        public String FnOutboundProxyAddressType(bool includeTableName = false) 
        {
            var name = "Outbound_Proxy_Address_Type";
            if (includeTableName)
            {
                name = "CALTETIXSwitchLineParameter." + name;
            }
            return name;
        }
         
        /// <summary>
        /// Returns "Outbound_Proxy_Port" by default; Backup_Server_Outbound_Proxy_Address is a
        /// different column and has no port counterpart.
        /// </summary>
        public String FnOutboundProxyPort(bool includeTableName = false) 
        {
            var name = "Outbound_Proxy_Port";
            if (includeTableName)
            {
                name = "CALTETIXSwitchLineParameter." + name;
            }
            return name;
        }
         
        /// <summary>
        /// The outbound proxy's transport type, the last of its four columns.
        /// </summary>
        public String FnOutboundProxyTransportType(bool includeTableName = false) 
        {
            var name = "Outbound_Proxy_Transport_Type";
            if (includeTableName)
            {
                name = "CALTETIXSwitchLineParameter." + name;
            }
            return name;
        }
         
        /// <summary>
        /// A flag column held as Byte? BackupServerEnabled; in an SQL equality test, NULL rows
        /// match neither 0 nor 1.
        /// </summary>
        public String FnBackupServerEnabled(bool includeTableName = false) 
        {
            var name = "Backup_Server_Enabled";
            if (includeTableName)
            {
                name = "CALTETIXSwitchLineParameter." + name;
            }
            return name;
        }
         
        /// <summary>
        /// The backup server's address; the qualified form is
        /// "CALTETIXSwitchLineParameter.Backup_Server_Address".
        /// </summary>
        public String FnBackupServerAddress(bool includeTableName = false) 
        {
            var name = "Backup_Server_Address";
            if (includeTableName)
            {
                name = "CALTETIXSwitchLineParameter." + name;
            }
            return name;
        }
         
        /// <summary>
        /// The backup server's port, read into Int32? BackupServerPort.
        /// </summary>
        public String FnBackupServerPort(bool includeTableName = false) 
        {
            var name = "Backup_Server_Port";
            if (includeTableName)
            {
                name = "CALTETIXSwitchLineParameter." + name;
            }
            return name;
        }
         
        /// <summary>
        /// The backup server's own outbound proxy address, a separate column from
        /// Outbound_Proxy_Address.
        /// </summary>
        public String FnBackupServerOutboundProxyAddress(bool includeTableName = false) 
        {
            var name = "Backup_Server_Outbound_Proxy_Address";
            if (includeTableName)
            {
                name = "CALTETIXSwitchLineParameter." + name;
            }
            return name;
        }
         
        /// <summary>
        /// Registration_Expiry is read into Int32?, and this method gives only the name, with
        /// nothing about units.
        /// </summary>
        public String FnRegistrationExpiry(bool includeTableName = false) 
        {
            var name = "Registration_Expiry";
            if (includeTableName)
            {
                name = "CALTETIXSwitchLineParameter." + name;
            }
            return name;
        }
         
        /// <summary>
        /// The VM acronym stays whole: VMAddress maps to VM_Address, not V_M_Address.
        /// </summary>
        public String FnVMAddress(bool includeTableName = false) 
        {
            var name = "VM_Address";
            if (includeTableName)
            {
                name = "CALTETIXSwitchLineParameter." + name;
            }
            return name;
        }
         
        /// <summary>
        /// MWI_Enabled keeps its acronym as one part, like VM_Address above.
        /// </summary>
        public String FnMWIEnabled(bool includeTableName = false) 
        {
            var name = "MWI_Enabled";
            if (includeTableName)
            {
                name = "CALTETIXSwitchLineParameter." + name;
            }
            return name;
        }
         
        /// <summary>
        /// The abbreviation Msg is kept as written: Instant_Msg_Enabled.
        /// </summary>
        public String FnInstantMsgEnabled(bool includeTableName = false) 
        {
            var name = "Instant_Msg_Enabled";
            if (includeTableName)
            {
                name = "CALTETIXSwitchLineParameter." + name;
            }
            return name;
        }
         
        /// <summary>
        /// Show_Missed_Call is a Byte? flag column in DTOBasic.
        /// </summary>
        public String FnShowMissedCall(bool includeTableName = false) 
        {
            var name = "Show_Missed_Call";
            if (includeTableName)
            {
                name = "CALTETIXSwitchLineParameter." + name;
            }
            return name;
        }
         
        /// <summary>
        /// One_Touch_VM ends in the acronym, with an underscore separating it from the words before
        /// it.
        /// </summary>
        public String FnOneTouchVM(bool includeTableName = false) 
        {
            var name = "One_Touch_VM";
            if (includeTableName)
            {
                name = "CALTETIXSwitchLineParameter." + name;
            }
            return name;
        }
         
        /// <summary>
        /// This column is separate from Server_Certificate_Validation below, so choosing the wrong
        /// one of the pair filters on the other setting without any error.
        /// </summary>
        public String FnOverrideServerCertificateValidation(bool includeTableName = false) 
        {
            var name = "Override_Server_Certificate_Validation";
            if (includeTableName)
            {
                name = "CALTETIXSwitchLineParameter." + name;
            }
            return name;
        }
         
        /// <summary>
        /// The qualified result is "CALTETIXSwitchLineParameter.Server_Certificate_Validation".
        /// </summary>
        public String FnServerCertificateValidation(bool includeTableName = false) 
        {
            var name = "Server_Certificate_Validation";
            if (includeTableName)
            {
                name = "CALTETIXSwitchLineParameter." + name;
            }
            return name;
        }
         
        /// <summary>
        /// At 38 characters this is one of the two longest column names here, so the qualified form
        /// is 28 + 38 = 66 characters.
        /// </summary>
        public String FnOverrideSystemCertificateFromPhone(bool includeTableName = false) 
        {
            var name = "Override_System_Certificate_From_Phone";
            if (includeTableName)
            {
                name = "CALTETIXSwitchLineParameter." + name;
            }
            return name;
        }
         
        /// <summary>
        /// Names the text column behind String PhoneCertificate.
        /// </summary>
        public String FnPhoneCertificate(bool includeTableName = false) 
        {
            var name = "Phone_Certificate";
            if (includeTableName)
            {
                name = "CALTETIXSwitchLineParameter." + name;
            }
            return name;
        }
         
        /// <summary>
        /// URL stays as one capitalised part: ServiceURL maps to Service_URL.
        /// </summary>
        public String FnServiceURL(bool includeTableName = false) 
        {
            var name = "Service_URL";
            if (includeTableName)
            {
                name = "CALTETIXSwitchLineParameter." + name;
            }
            return name;
        }
         
        /// <summary>
        /// Corporate_Directory_URL follows the same acronym rule as Service_URL.
        /// </summary>
        public String FnCorporateDirectoryURL(bool includeTableName = false) 
        {
            var name = "Corporate_Directory_URL";
            if (includeTableName)
            {
                name = "CALTETIXSwitchLineParameter." + name;
            }
            return name;
        }
         
        /// <summary>
        /// Idle_Screen_URL is the third URL column, and all three are String in DTOBasic.
        /// </summary>
        public String FnIdleScreenURL(bool includeTableName = false) 
        {
            var name = "Idle_Screen_URL";
            if (includeTableName)
            {
                name = "CALTETIXSwitchLineParameter." + name;
            }
            return name;
        }
         
        /// <summary>
        /// Refresh_Rate maps to String RefreshRate, unlike the Byte? timer column after it.
        /// </summary>
        public String FnRefreshRate(bool includeTableName = false) 
        {
            var name = "Refresh_Rate";
            if (includeTableName)
            {
                name = "CALTETIXSwitchLineParameter." + name;
            }
            return name;
        }
         
        /// <summary>
        /// The column is read into Byte? SMPOutOfRangeTimer, so DTOBasic cannot hold stored values
        /// above 255.
        /// </summary>
        public String FnSMPOutOfRangeTimer(bool includeTableName = false) 
        {
            var name = "SMP_Out_Of_Range_Timer";
            if (includeTableName)
            {
                name = "CALTETIXSwitchLineParameter." + name;
            }
            return name;
        }
         
    }
}
