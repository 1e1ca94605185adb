/*
 * Describes one row of the SwitchSyncLogFull view: a switch GUID, a sync type and status, text
 * fields for details, messages and parameters, a timestamp and a count. SchemaDef holds the names
 * once, and SchemaName returns them with or without the view prefix. The two column attributes on
 * each DTOBasic property both use those constants. Query binds CommonQuery to DTOBasic.
 */
using System;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;

namespace Unique.DTO.View.SwitchSyncLogFull
{
    /// <summary>
    /// Constants, so they can be attribute arguments. A const is copied into callers at compile
    /// time, so changing one needs those callers rebuilt.
    /// </summary>
    public class SchemaDef
    {
        public const string TableOrViewName = "SwitchSyncLogFull";

        public const string FdGUID = "GUID";
        public const string FdSwitchGUID = "SwitchGUID";
        public const string FdSyncType = "SyncType";
        public const string FdSyncStatus = "SyncStatus";
        public const string FdSyncDetails = "SyncDetails";
        public const string FdNotificationMessage = "NotificationMessage";
        public const string FdErrorMesssage = "ErrorMesssage";
        public const string FdSyncParameters = "Sync_Parameters";
        public const string FdDateTime = "Date_Time";
        public const string FdRecordsOutofSync = "RecordsOutofSync";
    }

    /// <summary>
    /// Stateless, so instances can be created freely. For example, FnSyncStatus(true) returns
    /// SwitchSyncLogFull.SyncStatus and FnSyncStatus() returns SyncStatus.
    /// </summary>
    public class SchemaName
    {
        public string TableOrViewName()
        {
            return SchemaDef.TableOrViewName;
        }

        public string FnGUID(bool includeTableName = false)
        {
            var name = SchemaDef.FdGUID;
            if (includeTableName) name = TableOrViewName() + '.' + name;
            return name;
        }

        public string FnSwitchGUID(bool includeTableName = false)
        {
            var name = SchemaDef.FdSwitchGUID;
            if (includeTableName) name = TableOrViewName() + '.' + name;
            return name;
        }

        public string FnSyncType(bool includeTableName = false)
        {
            var name = SchemaDef.FdSyncType;
            if (includeTableName) name = TableOrViewName() + '.' + name;
            return name;
        }

        public string FnSyncStatus(bool includeTableName = false)
        {
            var name = SchemaDef.FdSyncStatus;
            if (includeTableName) name = TableOrViewName() + '.' + name;
            return name;
        }

        public string FnSyncDetails(bool includeTableName = false)
        {
            var name = SchemaDef.FdSyncDetails;
            if (includeTableName) name = TableOrViewName() + '.' + name;
            return name;
        }

        public string FnNotificationMessage(bool includeTableName = false)
        {
            var name = SchemaDef.FdNotificationMessage;
            if (includeTableName) name = TableOrViewName() + '.' + name;
            return name;
        }

        public string FnErrorMesssage(bool includeTableName = false)
        {
            var name = SchemaDef.FdErrorMesssage;
            if (includeTableName) name = TableOrViewName() + '.' + name;
            return name;
        }

        public string FnSyncParameters(bool includeTableName = false)
        {
            var name = SchemaDef.FdSyncParameters;
            if (includeTableName) name = TableOrViewName() + '.' + name;
            return name;
        }

        public string FnDateTime(bool includeTableName = false)
        {
            var name = SchemaDef.FdDateTime;
            if (includeTableName) name = TableOrViewName() + '.' + name;
            return name;
        }

        public string FnRecordsOutofSync(bool includeTableName = false)
        {
            var name = SchemaDef.FdRecordsOutofSync;
            if (includeTableName) name = TableOrViewName() + '.' + name;
            return name;
        }
    }

    /// <summary>
    /// TableOrView repeats the view name as a literal while TableName reads the constant; keep both
    /// equal.
    /// </summary>
    [Serializable]
    [TableOrView("SwitchSyncLogFull")]
    [TableName(SchemaDef.TableOrViewName)]
    [ExplicitColumns]
    public class DTOBasic : IDTOBase, GUIDField
    {
        [Unique.Utilities.DTO.Reflection.ColumnAttribute(SchemaDef.FdGUID)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdGUID)]
        public Guid GUID { get; set; }

        /// <summary>
        /// Here SwitchGUID is a non-nullable Guid, unlike the other switch-sync DTOs, so this DTO
        /// cannot express a missing switch and an unset value is Guid.Empty.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute(SchemaDef.FdSwitchGUID)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdSwitchGUID)]
        public Guid SwitchGUID { get; set; }

        /// <summary>
        /// SyncType is a byte (0 to 255) and cannot be null, whereas SyncStatus below is int? and
        /// may be null.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute(SchemaDef.FdSyncType)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdSyncType)]
        public byte SyncType { get; set; }

        [Unique.Utilities.DTO.Reflection.ColumnAttribute(SchemaDef.FdSyncStatus)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdSyncStatus)]
        public int? SyncStatus { get; set; }

        [Unique.Utilities.DTO.Reflection.ColumnAttribute(SchemaDef.FdSyncDetails)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdSyncDetails)]
        public string SyncDetails { get; set; }

        [Unique.Utilities.DTO.Reflection.ColumnAttribute(SchemaDef.FdNotificationMessage)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdNotificationMessage)]
        public string NotificationMessage { get; set; }

        [Unique.Utilities.DTO.Reflection.ColumnAttribute(SchemaDef.FdErrorMesssage)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdErrorMesssage)]
        public string ErrorMesssage { get; set; }

        [Unique.Utilities.DTO.Reflection.ColumnAttribute(SchemaDef.FdSyncParameters)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdSyncParameters)]
        public string SyncParameters { get; set; }

        /// <summary>
        /// C# lets a property share its type's name. Inside this class, DateTime still resolves to
        /// the System.DateTime type where a type is expected, and to this property where a value is
        /// expected.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute(SchemaDef.FdDateTime)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdDateTime)]
        public DateTime DateTime { get; set; }

        /// <summary>
        /// Nullable count; null means no value was supplied, which callers should keep apart from
        /// zero.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute(SchemaDef.FdRecordsOutofSync)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdRecordsOutofSync)]
        public int? RecordsOutofSync { get; set; }

        /// <summary>
        /// Shallow copy. With only value types, nullable value types and immutable strings as
        /// members, the copy and the original cannot affect each other.
        /// </summary>
        public DTOBasic Copy()
        {
            return (DTOBasic)MemberwiseClone();
        }
    }

    /// <summary>
    /// Declares no members; it exists only to name CommonQuery closed over this DTOBasic.
    /// </summary>
    public class Query : CommonQuery<DTOBasic>
    {
    }
}
