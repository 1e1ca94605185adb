/*
 * Maps one AliFileTransfer row: a GUID key, two required GUID links, a connection timeout, a push
 * mode, an optional push port, a server address string, the results of the last push and an
 * optional email flag. DTOBasic carries the row under both attribute sets. Compare checks two rows
 * property by property, and Query hands out a helper typed on DTOBasic and SchemaName.
 */
using System;

using Unique.CoreBase.DTO;
using Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;

namespace Unique.DTO.Table.AliFileTransfer
{
    [Serializable]
    [TableOrView("AliFileTransfer")]
    [TableName("AliFileTransfer")]
    [Unique.Lib.NPoco.PrimaryKey("GUID")]
    [ExplicitColumns]
    public class DTOBasic : IDTOBase, GUIDField
    {

        [Unique.Utilities.DTO.Reflection.PrimaryKeyAttribute]
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("GUID")]
        [Unique.Lib.NPoco.Column("GUID")]
        public Guid GUID { get; set; }
        
        /// <summary>
        /// Plain Guid, so unlike the nullable fields below, it can never be null.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Interface911GUID")]
        [Unique.Lib.NPoco.Column("Interface911GUID")]
        public Guid Interface911GUID { get; set; }
        
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("PassthroughDeviceGUID")]
        [Unique.Lib.NPoco.Column("PassthroughDeviceGUID")]
        public Guid PassthroughDeviceGUID { get; set; }
        
        /// <summary>
        /// An int count of milliseconds, e.g. 30000 is 30 seconds; the property name keeps the
        /// column's "ms" suffix.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Connection_Timeout_ms")]
        [Unique.Lib.NPoco.Column("Connection_Timeout_ms")]
        public int ConnectionTimeoutms { get; set; }
        
        /// <summary>
        /// A byte, limited to 0 through 255.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Push_Mode")]
        [Unique.Lib.NPoco.Column("Push_Mode")]
        public byte PushMode { get; set; }
        
        /// <summary>
        /// Nullable, so a row can be stored with no port; IsMatch treats two nulls as equal.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Push_Port")]
        [Unique.Lib.NPoco.Column("Push_Port")]
        public int? PushPort { get; set; }
        
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("E911_Server_IP_Address")]
        [Unique.Lib.NPoco.Column("E911_Server_IP_Address")]
        public string E911ServerIPAddress { get; set; }
        
        /// <summary>
        /// The last-push time, count and status may all be empty, so a row can exist before any
        /// push has been recorded.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Last_Push_Date_Time")]
        [Unique.Lib.NPoco.Column("Last_Push_Date_Time")]
        public DateTime? LastPushDateTime { get; set; }
        
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Last_Push_Record_Count")]
        [Unique.Lib.NPoco.Column("Last_Push_Record_Count")]
        public int? LastPushRecordCount { get; set; }
        
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Last_Push_Status")]
        [Unique.Lib.NPoco.Column("Last_Push_Status")]
        public string LastPushStatus { get; set; }
        
        /// <summary>
        /// A three-state flag: null, true or false. IsMatch treats null as different from false.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Enable_Email_Notifications")]
        [Unique.Lib.NPoco.Column("Enable_Email_Notifications")]
        public bool? EnableEmailNotifications { get; set; }

        /// <summary>
        /// Shallow MemberwiseClone; every property is a value type, nullable value or immutable
        /// string, so the copy is independent.
        /// </summary>
        public DTOBasic Copy()
        {
            return (DTOBasic)this.MemberwiseClone();
        }
    }

    public class Compare
    {
        /// <summary>
        /// Checks all eleven properties in declaration order and returns false at the first
        /// difference. Nullable values match only when both are null or both hold equal values. A
        /// null argument throws NullReferenceException.
        /// </summary>
        public static bool IsMatch(DTOBasic first, DTOBasic second)
        {
            if (first.GUID != second.GUID)                           return false;
            if (first.Interface911GUID != second.Interface911GUID)                           return false;
            if (first.PassthroughDeviceGUID != second.PassthroughDeviceGUID)                           return false;
            if (first.ConnectionTimeoutms != second.ConnectionTimeoutms)                           return false;
            if (first.PushMode != second.PushMode)                           return false;
            if (first.PushPort != second.PushPort)                           return false;
            if (first.E911ServerIPAddress != second.E911ServerIPAddress)                           return false;
            if (first.LastPushDateTime != second.LastPushDateTime)                           return false;
            if (first.LastPushRecordCount != second.LastPushRecordCount)                           return false;
            if (first.LastPushStatus != second.LastPushStatus)                           return false;
            if (first.EnableEmailNotifications != second.EnableEmailNotifications)                           return false;
            return true;                                                }
    }

    public class Query : Unique.CoreBase.Root.DAOCore.DAODataCommand.CommonTableQuery<DTOBasic>
    {
        /// <summary>
        /// Builds a fresh helper on each call, so callers share no state through it.
        /// </summary>
        public static Unique.CoreBase.Root.DAOCore.DAODataCommand.InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
        {
            return new Unique.CoreBase.Root.DAOCore.DAODataCommand.InstanceTableQuery<DTOBasic, SchemaName>();
        }
    }

}
