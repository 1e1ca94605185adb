/*
 * Maps one row of the SwitchConnection table to a plain object through two attribute sets at once:
 * NPoco's mapping attributes and the program's own reflection attributes, which carry the same
 * table and column names side by side. Each property is a get/set pair with no logic. Value types
 * that can be absent in the row are declared nullable, so a missing Baud_Rate reads as null rather
 * than 0. Copy gives a separate instance for editing, which Compare.IsMatch can then check against
 * the source.
 */
using Unique.CoreBase.DTO;
using Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;
using System;
using Column = Unique.Utilities.DTO.Reflection.ColumnAttribute;

namespace Unique.DTO.Table.SwitchConnection {
    
    /// <summary>
    /// With ExplicitColumns, NPoco maps only properties that carry its Column attribute, so a new
    /// property needs both Column attributes before either mapper reads or writes it. The NPoco
    /// primary key is the single GUID column.
    /// </summary>
    [Serializable]
    [TableOrView("SwitchConnection")]
    [TableName("SwitchConnection")]
	[Unique.Lib.NPoco.PrimaryKey("GUID")]
	[ExplicitColumns]
	public class DTOBasic : IDTOBase, GUIDField {
        /// <summary>
        /// Marked as the key for both attribute sets. A new DTOBasic holds Guid.Empty here until a
        /// value is assigned.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.PrimaryKey]
        [Unique.Utilities.DTO.Reflection.Column("GUID")]
        [Unique.Lib.NPoco.Column("GUID")]
		public Guid GUID { get; set; }
        [Unique.Utilities.DTO.Reflection.Column("SwitchGUID")]
        [Unique.Lib.NPoco.Column("SwitchGUID")]
		public Guid SwitchGUID { get; set; }
        [Unique.Utilities.DTO.Reflection.Column("ConnectionKeyGUID")]
        [Unique.Lib.NPoco.Column("ConnectionKeyGUID")]
		public Guid ConnectionKeyGUID { get; set; }
        [Unique.Utilities.DTO.Reflection.Column("Switch_Computer_Name")]
        [Unique.Lib.NPoco.Column("Switch_Computer_Name")]
		public string SwitchComputerName { get; set; }
        [Unique.Utilities.DTO.Reflection.Column("Switch_Instance_Number")]
        [Unique.Lib.NPoco.Column("Switch_Instance_Number")]
		public int? SwitchInstanceNumber { get; set; }
        /// <summary>
        /// Not nullable, unlike SecurityProtocolType and SSHAuthenticationMethod, so a newly
        /// constructed object reports 0 here.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Connection_Type")]
        [Unique.Lib.NPoco.Column("Connection_Type")]
		public byte ConnectionType { get; set; }
        [Unique.Utilities.DTO.Reflection.Column("User_Name")]
        [Unique.Lib.NPoco.Column("User_Name")]
		public string UserName { get; set; }
        /// <summary>
        /// Raw bytes. Copy shares this array with the original rather than duplicating it, and
        /// Compare.IsMatch skips it.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Access_Code")]
        [Unique.Lib.NPoco.Column("Access_Code")]
		public byte[] AccessCode { get; set; }
        [Unique.Utilities.DTO.Reflection.Column("IP_Address")]
        [Unique.Lib.NPoco.Column("IP_Address")]
		public string IPAddress { get; set; }
        /// <summary>
        /// Kept as text rather than a number, as are DataBits and StopBits.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("IP_Port")]
        [Unique.Lib.NPoco.Column("IP_Port")]
		public string IPPort { get; set; }
        [Unique.Utilities.DTO.Reflection.Column("Comm_Port")]
        [Unique.Lib.NPoco.Column("Comm_Port")]
		public byte? CommPort { get; set; }
        [Unique.Utilities.DTO.Reflection.Column("Data_Bits")]
        [Unique.Lib.NPoco.Column("Data_Bits")]
		public string DataBits { get; set; }
        [Unique.Utilities.DTO.Reflection.Column("Parity")]
        [Unique.Lib.NPoco.Column("Parity")]
		public string Parity { get; set; }
        [Unique.Utilities.DTO.Reflection.Column("Stop_Bits")]
        [Unique.Lib.NPoco.Column("Stop_Bits")]
		public string StopBits { get; set; }
        [Unique.Utilities.DTO.Reflection.Column("Baud_Rate")]
        [Unique.Lib.NPoco.Column("Baud_Rate")]
		public int? BaudRate { get; set; }
        [Unique.Utilities.DTO.Reflection.Column("Use_RTS")]
        [Unique.Lib.NPoco.Column("Use_RTS")]
		public bool UseRTS { get; set; }
        [Unique.Utilities.DTO.Reflection.Column("Use_XOn_XOff")]
        [Unique.Lib.NPoco.Column("Use_XOn_XOff")]
		public bool UseXOnXOff { get; set; }
        [Unique.Utilities.DTO.Reflection.Column("Connection_Priority")]
        [Unique.Lib.NPoco.Column("Connection_Priority")]
		public int? ConnectionPriority { get; set; }
        /// <summary>
        /// A nullable bool has three states. Null here is neither true nor false, and IsMatch
        /// treats it as unequal to both.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Dedicated_SMA")]
        [Unique.Lib.NPoco.Column("Dedicated_SMA")]
		public bool? DedicatedSMA { get; set; }
        [Unique.Utilities.DTO.Reflection.Column("In_Use")]
        [Unique.Lib.NPoco.Column("In_Use")]
		public bool? InUse { get; set; }
        [Unique.Utilities.DTO.Reflection.Column("Client_IP_or_Host_Name")]
        [Unique.Lib.NPoco.Column("Client_IP_or_Host_Name")]
		public string ClientIPorHostName { get; set; }
        [Unique.Utilities.DTO.Reflection.Column("PassthroughDeviceGUID")]
        [Unique.Lib.NPoco.Column("PassthroughDeviceGUID")]
		public Guid? PassthroughDeviceGUID { get; set; }
        [Unique.Utilities.DTO.Reflection.Column("Security_Protocol_Type")]
        [Unique.Lib.NPoco.Column("Security_Protocol_Type")]
		public byte? SecurityProtocolType { get; set; }
        [Unique.Utilities.DTO.Reflection.Column("SSH_Authentication_Method")]
        [Unique.Lib.NPoco.Column("SSH_Authentication_Method")]
		public byte? SSHAuthenticationMethod { get; set; }
        [Unique.Utilities.DTO.Reflection.Column("Folder_Path_from_CES")]
        [Unique.Lib.NPoco.Column("Folder_Path_from_CES")]
		public string FolderPathfromCES { get; set; }

		/// <summary>
		/// MemberwiseClone copies every property value. Strings are immutable, so sharing them is
		/// harmless, but the AccessCode array is shared, so changing its bytes through one object
		/// shows through the other.
		/// </summary>
		public DTOBasic Copy() {
            return (DTOBasic)MemberwiseClone();
        }
	}
}
