/*
 * Builds column names for the CALTETIXStationLineParameter table, so that query code does not
 * spell out strings itself. Every method reads one SchemaDef constant into a local variable. When
 * includeTableName is true, the method returns the table name, a dot, and the column name.
 * Otherwise it returns the bare column name. The class has no state, so the result depends only on
 * the constant and the flag.
 */
using Unique.CoreBase.DTO;
using Unique.Utilities.DTO.Reflection;

namespace Unique.DTO.Table.CALTETIXStationLineParameter
{
    /// <summary>
    /// The methods are instance methods, not static ones, so a caller needs an instance. With no
    /// fields, one instance can be reused for any number of calls.
    /// </summary>
    public class SchemaName
    {
        /// <summary>
        /// This always returns SchemaDef.TableOrViewName, which is "CALTETIXStationLineParameter".
        /// </summary>
        public string TableOrViewName() { return (SchemaDef.TableOrViewName); }
        /// <summary>
        /// With includeTableName false this returns "GUID". With true it returns
        /// "CALTETIXStationLineParameter.GUID". The prefixed form is needed when a query joins another
        /// table that also has a GUID column.
        /// </summary>
        public string FnGUID(bool includeTableName = false) {
            string fdName = SchemaDef.FdGUID;
            // The prefix is the real table name and not an alias. No quoting or brackets are
            // added, so the result is used exactly as it reads.
            if (includeTableName) {
               return (SchemaDef.TableOrViewName + "." + fdName);
            }
            return (fdName);
        }
        /// <summary>
        /// For example, FnCALTETIXStationGUID(true) returns "CALTETIXStationLineParameter.CALTETIXStationGUID",
        /// the parent key column.
        /// </summary>
        public string FnCALTETIXStationGUID(bool includeTableName = false) {
            string fdName = SchemaDef.FdCALTETIXStationGUID;
            if (includeTableName) {
               return (SchemaDef.TableOrViewName + "." + fdName);
            }
            return (fdName);
        }
        /// <summary>
        /// FnLineAccountReturned() gives "Line_Account_Returned". With true it gives
        /// "CALTETIXStationLineParameter.Line_Account_Returned".
        /// </summary>
        public string FnLineAccountReturned(bool includeTableName = false) {
            string fdName = SchemaDef.FdLineAccountReturned;
            if (includeTableName) {
               return (SchemaDef.TableOrViewName + "." + fdName);
            }
            return (fdName);
        }
        /// <summary>
        /// For example, FnLineLabel() returns "Line_Label", and FnLineLabel(true) returns
        /// "CALTETIXStationLineParameter.Line_Label".
        /// </summary>
        public string FnLineLabel(bool includeTableName = false) {
            string fdName = SchemaDef.FdLineLabel;
            if (includeTableName) {
               return (SchemaDef.TableOrViewName + "." + fdName);
            }
            return (fdName);
        }
        /// <summary>
        /// FnLineKeys(true) returns "CALTETIXStationLineParameter.Line_Keys". Called with no
        /// argument, it returns "Line_Keys".
        /// </summary>
        public string FnLineKeys(bool includeTableName = false) {
            string fdName = SchemaDef.FdLineKeys;
            if (includeTableName) {
               return (SchemaDef.TableOrViewName + "." + fdName);
            }
            return (fdName);
        }
        /// <summary>
        /// The default of false gives "Primary_Registrar_Address". Pass true when the column name
        /// could clash with another table's column in a join.
        /// </summary>
        public string FnPrimaryRegistrarAddress(bool includeTableName = false) {
            string fdName = SchemaDef.FdPrimaryRegistrarAddress;
            if (includeTableName) {
               return (SchemaDef.TableOrViewName + "." + fdName);
            }
            return (fdName);
        }
        /// <summary>
        /// This returns "Primary_Registrar_Address_Type", with the table prefix only when
        /// includeTableName is true.
        /// </summary>
        public string FnPrimaryRegistrarAddressType(bool includeTableName = false) {
            string fdName = SchemaDef.FdPrimaryRegistrarAddressType;
            if (includeTableName) {
               return (SchemaDef.TableOrViewName + "." + fdName);
            }
            return (fdName);
        }
        /// <summary>
        /// FnPrimaryRegistrarPort(true) returns
        /// "CALTETIXStationLineParameter.Primary_Registrar_Port".
        /// </summary>
        public string FnPrimaryRegistrarPort(bool includeTableName = false) {
            string fdName = SchemaDef.FdPrimaryRegistrarPort;
            if (includeTableName) {
               return (SchemaDef.TableOrViewName + "." + fdName);
            }
            return (fdName);
        }
        /// <summary>
        /// This returns "Primary_Registrar_Transport_Type". With true, the table name and a dot
        /// come before it.
        /// </summary>
        public string FnPrimaryRegistrarTransportType(bool includeTableName = false) {
            string fdName = SchemaDef.FdPrimaryRegistrarTransportType;
            if (includeTableName) {
               return (SchemaDef.TableOrViewName + "." + fdName);
            }
            return (fdName);
        }
        /// <summary>
        /// This returns "Secondary_Registrar_Address", or the prefixed form when includeTableName
        /// is true.
        /// </summary>
        public string FnSecondaryRegistrarAddress(bool includeTableName = false) {
            string fdName = SchemaDef.FdSecondaryRegistrarAddress;
            if (includeTableName) {
               return (SchemaDef.TableOrViewName + "." + fdName);
            }
            return (fdName);
        }
        /// <summary>
        /// FnSecondaryRegistrarPort() gives "Secondary_Registrar_Port". The true case adds
        /// "CALTETIXStationLineParameter." in front.
        /// </summary>
        public string FnSecondaryRegistrarPort(bool includeTableName = false) {
            string fdName = SchemaDef.FdSecondaryRegistrarPort;
            if (includeTableName) {
               return (SchemaDef.TableOrViewName + "." + fdName);
            }
            return (fdName);
        }
        /// <summary>
        /// This returns "Outbound_Proxy_Address", which is read from SchemaDef and not typed out
        /// here.
        /// </summary>
        public string FnOutboundProxyAddress(bool includeTableName = false) {
            string fdName = SchemaDef.FdOutboundProxyAddress;
            if (includeTableName) {
               return (SchemaDef.TableOrViewName + "." + fdName);
            }
            return (fdName);
        }
        /// <summary>
        /// FnOutboundProxyAddressType(true) returns
        /// "CALTETIXStationLineParameter.Outbound_Proxy_Address_Type".
        /// </summary>
        public string FnOutboundProxyAddressType(bool includeTableName = false) {
            string fdName = SchemaDef.FdOutboundProxyAddressType;
            if (includeTableName) {
               return (SchemaDef.TableOrViewName + "." + fdName);
            }
            return (fdName);
        }
        /// <summary>
        /// This returns "Outbound_Proxy_Port", prefixed only when includeTableName is true.
        /// </summary>
        public string FnOutboundProxyPort(bool includeTableName = false) {
            string fdName = SchemaDef.FdOutboundProxyPort;
            if (includeTableName) {
               return (SchemaDef.TableOrViewName + "." + fdName);
            }
            return (fdName);
        }
        /// <summary>
        /// This returns "Outbound_Proxy_Transport_Type". It is built the same way as every other
        /// method here.
        /// </summary>
        public string FnOutboundProxyTransportType(bool includeTableName = false) {
            string fdName = SchemaDef.FdOutboundProxyTransportType;
            if (includeTableName) {
               return (SchemaDef.TableOrViewName + "." + fdName);
            }
            return (fdName);
        }
        /// <summary>
        /// FnBackupServerEnabled() gives "Backup_Server_Enabled". With true it gives
        /// "CALTETIXStationLineParameter.Backup_Server_Enabled".
        /// </summary>
        public string FnBackupServerEnabled(bool includeTableName = false) {
            string fdName = SchemaDef.FdBackupServerEnabled;
            if (includeTableName) {
               return (SchemaDef.TableOrViewName + "." + fdName);
            }
            return (fdName);
        }
        /// <summary>
        /// This returns "Backup_Server_Address", or the qualified form when includeTableName is
        /// true.
        /// </summary>
        public string FnBackupServerAddress(bool includeTableName = false) {
            string fdName = SchemaDef.FdBackupServerAddress;
            if (includeTableName) {
               return (SchemaDef.TableOrViewName + "." + fdName);
            }
            return (fdName);
        }
        /// <summary>
        /// FnBackupServerPort(true) returns "CALTETIXStationLineParameter.Backup_Server_Port".
        /// </summary>
        public string FnBackupServerPort(bool includeTableName = false) {
            string fdName = SchemaDef.FdBackupServerPort;
            if (includeTableName) {
               return (SchemaDef.TableOrViewName + "." + fdName);
            }
            return (fdName);
        }
        /// <summary>
        /// This returns the longest name in the class:
        /// "CALTETIXStationLineParameter.Backup_Server_Outbound_Proxy_Address" when prefixed.
        /// </summary>
        public string FnBackupServerOutboundProxyAddress(bool includeTableName = false) {
            string fdName = SchemaDef.FdBackupServerOutboundProxyAddress;
            if (includeTableName) {
               return (SchemaDef.TableOrViewName + "." + fdName);
            }
            return (fdName);
        }
        /// <summary>
        /// This returns "Registration_Expiry". The prefix is added only when includeTableName is
        /// true.
        /// </summary>
        public string FnRegistrationExpiry(bool includeTableName = false) {
            string fdName = SchemaDef.FdRegistrationExpiry;
            if (includeTableName) {
               return (SchemaDef.TableOrViewName + "." + fdName);
            }
            return (fdName);
        }
        /// <summary>
        /// FnVMAddress() gives "VM_Address". Note the underscore, which the property name VMAddress
        /// lacks.
        /// </summary>
        public string FnVMAddress(bool includeTableName = false) {
            string fdName = SchemaDef.FdVMAddress;
            if (includeTableName) {
               return (SchemaDef.TableOrViewName + "." + fdName);
            }
            return (fdName);
        }
        /// <summary>
        /// This returns "MWI_Enabled". Here too the column name has an underscore that the property
        /// name MWIEnabled does not.
        /// </summary>
        public string FnMWIEnabled(bool includeTableName = false) {
            string fdName = SchemaDef.FdMWIEnabled;
            if (includeTableName) {
               return (SchemaDef.TableOrViewName + "." + fdName);
            }
            return (fdName);
        }
        /// <summary>
        /// FnInstantMsgEnabled(true) returns "CALTETIXStationLineParameter.Instant_Msg_Enabled".
        /// </summary>
        public string FnInstantMsgEnabled(bool includeTableName = false) {
            string fdName = SchemaDef.FdInstantMsgEnabled;
            if (includeTableName) {
               return (SchemaDef.TableOrViewName + "." + fdName);
            }
            return (fdName);
        }
        /// <summary>
        /// This returns "Show_Missed_Call", with the table prefix only on request.
        /// </summary>
        public string FnShowMissedCall(bool includeTableName = false) {
            string fdName = SchemaDef.FdShowMissedCall;
            if (includeTableName) {
               return (SchemaDef.TableOrViewName + "." + fdName);
            }
            return (fdName);
        }
        /// <summary>
        /// FnOneTouchVM() gives "One_Touch_VM". With true it gives
        /// "CALTETIXStationLineParameter.One_Touch_VM".
        /// </summary>
        public string FnOneTouchVM(bool includeTableName = false) {
            string fdName = SchemaDef.FdOneTouchVM;
            if (includeTableName) {
               return (SchemaDef.TableOrViewName + "." + fdName);
            }
            return (fdName);
        }
        /// <summary>
        /// This returns "Override_Server_Certificate_Validation". It is a different column from the
        /// one returned by FnServerCertificateValidation below.
        /// </summary>
        public string FnOverrideServerCertificateValidation(bool includeTableName = false) {
            string fdName = SchemaDef.FdOverrideServerCertificateValidation;
            if (includeTableName) {
               return (SchemaDef.TableOrViewName + "." + fdName);
            }
            return (fdName);
        }
        /// <summary>
        /// This returns "Server_Certificate_Validation", prefixed with the table name when
        /// includeTableName is true.
        /// </summary>
        public string FnServerCertificateValidation(bool includeTableName = false) {
            string fdName = SchemaDef.FdServerCertificateValidation;
            if (includeTableName) {
               return (SchemaDef.TableOrViewName + "." + fdName);
            }
            return (fdName);
        }
        /// <summary>
        /// FnOverrideSystemCertificateFromPhone(true) returns
        /// "CALTETIXStationLineParameter.Override_System_Certificate_From_Phone".
        /// </summary>
        public string FnOverrideSystemCertificateFromPhone(bool includeTableName = false) {
            string fdName = SchemaDef.FdOverrideSystemCertificateFromPhone;
            if (includeTableName) {
               return (SchemaDef.TableOrViewName + "." + fdName);
            }
            return (fdName);
        }
        /// <summary>
        /// This returns "Phone_Certificate". Only the column name is built here, and no certificate
        /// data is touched.
        /// </summary>
        public string FnPhoneCertificate(bool includeTableName = false) {
            string fdName = SchemaDef.FdPhoneCertificate;
            if (includeTableName) {
               return (SchemaDef.TableOrViewName + "." + fdName);
            }
            return (fdName);
        }
        /// <summary>
        /// FnServiceURL() gives "Service_URL". With true it gives
        /// "CALTETIXStationLineParameter.Service_URL".
        /// </summary>
        public string FnServiceURL(bool includeTableName = false) {
            string fdName = SchemaDef.FdServiceURL;
            if (includeTableName) {
               return (SchemaDef.TableOrViewName + "." + fdName);
            }
            return (fdName);
        }
        /// <summary>
        /// This returns "Corporate_Directory_URL", or the prefixed form when includeTableName is
        /// true.
        /// </summary>
        public string FnCorporateDirectoryURL(bool includeTableName = false) {
            string fdName = SchemaDef.FdCorporateDirectoryURL;
            if (includeTableName) {
               return (SchemaDef.TableOrViewName + "." + fdName);
            }
            return (fdName);
        }
        /// <summary>
        /// FnIdleScreenURL(true) returns "CALTETIXStationLineParameter.Idle_Screen_URL".
        /// </summary>
        public string FnIdleScreenURL(bool includeTableName = false) {
            string fdName = SchemaDef.FdIdleScreenURL;
            if (includeTableName) {
               return (SchemaDef.TableOrViewName + "." + fdName);
            }
            return (fdName);
        }
        /// <summary>
        /// This returns "Refresh_Rate". It names a string column, even though the name suggests a
        /// number.
        /// </summary>
        public string FnRefreshRate(bool includeTableName = false) {
            string fdName = SchemaDef.FdRefreshRate;
            if (includeTableName) {
               return (SchemaDef.TableOrViewName + "." + fdName);
            }
            return (fdName);
        }
        /// <summary>
        /// For example, FnSMPOutOfRangeTimer(true) returns
        /// "CALTETIXStationLineParameter.SMP_Out_Of_Range_Timer". A column added to SchemaDef needs a
        /// matching method written here by hand.
        /// </summary>
        public string FnSMPOutOfRangeTimer(bool includeTableName = false) {
            string fdName = SchemaDef.FdSMPOutOfRangeTimer;
            if (includeTableName) {
               return (SchemaDef.TableOrViewName + "." + fdName);
            }
            return (fdName);
        }
    }
}
