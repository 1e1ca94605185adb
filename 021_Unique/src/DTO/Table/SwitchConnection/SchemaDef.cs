/*
 * Lists the SwitchConnection column names as compile-time string constants, one per DTOBasic
 * property. Each is spelled exactly as in that property's Column attributes and in the matching
 * SchemaName method. Keep all three in step: renaming a column in only one place points queries at
 * a column the mapping does not read.
 */
using Unique.CoreBase.Root.DAOCore;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;
using Column = Unique.Utilities.DTO.Reflection.ColumnAttribute;

namespace Unique.DTO.Table.SwitchConnection {
	/// <summary>
	/// Has only const members. Callers use them without an instance, and their values are inlined
	/// into the callers at build time.
	/// </summary>
	public class SchemaDef {
		
        public const string TableOrViewName = "SwitchConnection";
        public const string FdGUID = "GUID";
        public const string FdSwitchGUID = "SwitchGUID";
        public const string FdConnectionKeyGUID = "ConnectionKeyGUID";
        public const string FdSwitchComputerName = "Switch_Computer_Name";
        public const string FdSwitchInstanceNumber = "Switch_Instance_Number";
        public const string FdConnectionType = "Connection_Type";
        public const string FdUserName = "User_Name";
        /// <summary>
        /// Listed here even though Compare.IsMatch does not check this column.
        /// </summary>
        public const string FdAccessCode = "Access_Code";
        public const string FdIPAddress = "IP_Address";
        public const string FdIPPort = "IP_Port";
        public const string FdCommPort = "Comm_Port";
        public const string FdDataBits = "Data_Bits";
        public const string FdParity = "Parity";
        public const string FdStopBits = "Stop_Bits";
        public const string FdBaudRate = "Baud_Rate";
        public const string FdUseRTS = "Use_RTS";
        public const string FdUseXOnXOff = "Use_XOn_XOff";
        public const string FdConnectionPriority = "Connection_Priority";
        public const string FdDedicatedSMA = "Dedicated_SMA";
        public const string FdInUse = "In_Use";
        public const string FdClientIPorHostName = "Client_IP_or_Host_Name";
        public const string FdPassthroughDeviceGUID = "PassthroughDeviceGUID";
        public const string FdSecurityProtocolType = "Security_Protocol_Type";
        public const string FdSSHAuthenticationMethod = "SSH_Authentication_Method";
        public const string FdFolderPathfromCES = "Folder_Path_from_CES";
	}
}
