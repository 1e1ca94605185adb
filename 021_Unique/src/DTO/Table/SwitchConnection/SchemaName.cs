/*
 * Produces SwitchConnection column names for building query text, either bare or qualified with
 * the table name. Every method follows one pattern: start from the column name and, when
 * includeTableName is true, prepend "SwitchConnection." with a dot, adding no quoting or brackets.
 * The class holds no fields, so any instance gives the same answers. The methods are instance
 * methods, and Query uses this class as a type argument of InstanceTableQuery<DTOBasic,
 * SchemaName>.
 */
namespace Unique.DTO.Table.SwitchConnection {
	public class SchemaName {
		
        /// <summary>
        /// Returns the same text as SchemaDef.TableOrViewName and as the prefix the Fn methods add,
        /// so it can be joined to an unqualified name to qualify it by hand.
        /// </summary>
        public string TableOrViewName() {
            return "SwitchConnection";
        }

        /// <summary>
        /// For example, FnGUID() gives "GUID" and FnGUID(true) gives "SwitchConnection.GUID". The
        /// default of false keeps names unqualified, and these become ambiguous once a query joins
        /// another table that also has a GUID column.
        /// </summary>
        public string FnGUID(bool includeTableName = false) {
            string rtn = "GUID";
            if (includeTableName) {
                rtn = "SwitchConnection." + rtn;
            }
            return rtn;
        }
        /// <summary>
        /// This column is spelled without underscores, unlike most others here, so column names
        /// cannot be derived from property names by one rule.
        /// </summary>
        public string FnSwitchGUID(bool includeTableName = false) {
            string rtn = "SwitchGUID";
            if (includeTableName) {
                rtn = "SwitchConnection." + rtn;
            }
            return rtn;
        }
        public string FnConnectionKeyGUID(bool includeTableName = false) {
            string rtn = "ConnectionKeyGUID";
            if (includeTableName) {
                rtn = "SwitchConnection." + rtn;
            }
            return rtn;
        }
        /// <summary>
        /// Here the column name adds underscores: FnSwitchComputerName(true) gives
        /// "SwitchConnection.Switch_Computer_Name".
        /// </summary>
        public string FnSwitchComputerName(bool includeTableName = false) {
            string rtn = "Switch_Computer_Name";
            if (includeTableName) {
                rtn = "SwitchConnection." + rtn;
            }
            return rtn;
        }
        public string FnSwitchInstanceNumber(bool includeTableName = false) {
            string rtn = "Switch_Instance_Number";
            if (includeTableName) {
                rtn = "SwitchConnection." + rtn;
            }
            return rtn;
        }
        public string FnConnectionType(bool includeTableName = false) {
            string rtn = "Connection_Type";
            if (includeTableName) {
                rtn = "SwitchConnection." + rtn;
            }
            return rtn;
        }
        public string FnUserName(bool includeTableName = false) {
            string rtn = "User_Name";
            if (includeTableName) {
                rtn = "SwitchConnection." + rtn;
            }
            return rtn;
        }
        /// <summary>
        /// This is the only column whose DTOBasic property holds a byte array. Its name is built
        /// the same way as the rest.
        /// </summary>
        public string FnAccessCode(bool includeTableName = false) {
            string rtn = "Access_Code";
            if (includeTableName) {
                rtn = "SwitchConnection." + rtn;
            }
            return rtn;
        }
        /// <summary>
        /// FnIPAddress(true) returns "SwitchConnection.IP_Address", which matches the Column
        /// attributes on DTOBasic.IPAddress.
        /// </summary>
        public string FnIPAddress(bool includeTableName = false) {
            string rtn = "IP_Address";
            if (includeTableName) {
                rtn = "SwitchConnection." + rtn;
            }
            return rtn;
        }
        public string FnIPPort(bool includeTableName = false) {
            string rtn = "IP_Port";
            if (includeTableName) {
                rtn = "SwitchConnection." + rtn;
            }
            return rtn;
        }
        public string FnCommPort(bool includeTableName = false) {
            string rtn = "Comm_Port";
            if (includeTableName) {
                rtn = "SwitchConnection." + rtn;
            }
            return rtn;
        }
        public string FnDataBits(bool includeTableName = false) {
            string rtn = "Data_Bits";
            if (includeTableName) {
                rtn = "SwitchConnection." + rtn;
            }
            return rtn;
        }
        public string FnParity(bool includeTableName = false) {
            string rtn = "Parity";
            if (includeTableName) {
                rtn = "SwitchConnection." + rtn;
            }
            return rtn;
        }
        public string FnStopBits(bool includeTableName = false) {
            string rtn = "Stop_Bits";
            if (includeTableName) {
                rtn = "SwitchConnection." + rtn;
            }
            return rtn;
        }
        public string FnBaudRate(bool includeTableName = false) {
            string rtn = "Baud_Rate";
            if (includeTableName) {
                rtn = "SwitchConnection." + rtn;
            }
            return rtn;
        }
        public string FnUseRTS(bool includeTableName = false) {
            string rtn = "Use_RTS";
            if (includeTableName) {
                rtn = "SwitchConnection." + rtn;
            }
            return rtn;
        }
        /// <summary>
        /// The literal keeps the mixed case Use_XOn_XOff exactly as SchemaDef and the Column
        /// attributes spell it.
        /// </summary>
        public string FnUseXOnXOff(bool includeTableName = false) {
            string rtn = "Use_XOn_XOff";
            if (includeTableName) {
                rtn = "SwitchConnection." + rtn;
            }
            return rtn;
        }
        public string FnConnectionPriority(bool includeTableName = false) {
            string rtn = "Connection_Priority";
            if (includeTableName) {
                rtn = "SwitchConnection." + rtn;
            }
            return rtn;
        }
        public string FnDedicatedSMA(bool includeTableName = false) {
            string rtn = "Dedicated_SMA";
            if (includeTableName) {
                rtn = "SwitchConnection." + rtn;
            }
            return rtn;
        }
        public string FnInUse(bool includeTableName = false) {
            string rtn = "In_Use";
            if (includeTableName) {
                rtn = "SwitchConnection." + rtn;
            }
            return rtn;
        }
        /// <summary>
        /// Returns "Client_IP_or_Host_Name" alone by default. The lower-case "or" stays as the
        /// schema spells it.
        /// </summary>
        public string FnClientIPorHostName(bool includeTableName = false) {
            string rtn = "Client_IP_or_Host_Name";
            if (includeTableName) {
                rtn = "SwitchConnection." + rtn;
            }
            return rtn;
        }
        /// <summary>
        /// Another column without underscores, like the GUID-suffixed ones above.
        /// </summary>
        public string FnPassthroughDeviceGUID(bool includeTableName = false) {
            string rtn = "PassthroughDeviceGUID";
            if (includeTableName) {
                rtn = "SwitchConnection." + rtn;
            }
            return rtn;
        }
        public string FnSecurityProtocolType(bool includeTableName = false) {
            string rtn = "Security_Protocol_Type";
            if (includeTableName) {
                rtn = "SwitchConnection." + rtn;
            }
            return rtn;
        }
         /// <summary>
         /// FnSSHAuthenticationMethod(true) gives "SwitchConnection.SSH_Authentication_Method".
         /// </summary>
         public string FnSSHAuthenticationMethod(bool includeTableName = false) {
            string rtn = "SSH_Authentication_Method";
            if (includeTableName) {
                rtn = "SwitchConnection." + rtn;
            }
            return rtn;
        }
         /// <summary>
         /// Last of the columns. A new column needs a method here in the same pattern, plus a
         /// matching SchemaDef constant and DTOBasic property.
         /// </summary>
         public string FnFolderPathfromCES(bool includeTableName = false) {
            string rtn = "Folder_Path_from_CES";
            if (includeTableName) {
                rtn = "SwitchConnection." + rtn;
            }
            return rtn;
        }
    }
}
