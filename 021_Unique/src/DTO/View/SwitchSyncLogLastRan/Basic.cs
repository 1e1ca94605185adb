/*
 * Describes the SwitchSyncLogLastRan view's three columns: a row GUID, a nullable sync project
 * GUID and a nullable sync status. SchemaDef, SchemaName, DTOBasic and Query follow the same
 * pattern as the other view types here: constants, optional view-name prefixing, attribute-mapped
 * properties and a typed CommonQuery.
 */
using System;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;

namespace Unique.DTO.View.SwitchSyncLogLastRan
{
    public class SchemaDef
    {
        public const string TableOrViewName = "SwitchSyncLogLastRan";

        public const string FdGUID = "GUID";
        public const string FdSyncProjectGUID = "SyncProjectGUID";
        public const string FdSyncStatus = "SyncStatus";
    }

    /// <summary>
    /// For example, FnSyncProjectGUID(true) returns SwitchSyncLogLastRan.SyncProjectGUID.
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

        public string FnSyncProjectGUID(bool includeTableName = false)
        {
            var name = SchemaDef.FdSyncProjectGUID;
            if (includeTableName) name = TableOrViewName() + '.' + name;
            return name;
        }

        public string FnSyncStatus(bool includeTableName = false)
        {
            var name = SchemaDef.FdSyncStatus;
            if (includeTableName) name = TableOrViewName() + '.' + name;
            return name;
        }
    }

    [Serializable]
    [TableOrView("SwitchSyncLogLastRan")]
    [TableName(SchemaDef.TableOrViewName)]
    [ExplicitColumns]
    public class DTOBasic : IDTOBase, GUIDField
    {
        [Unique.Utilities.DTO.Reflection.ColumnAttribute(SchemaDef.FdGUID)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdGUID)]
        public Guid GUID { get; set; }

        /// <summary>
        /// Both SyncProjectGUID and SyncStatus are nullable, so either can be absent on a row; only
        /// GUID always has a value.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute(SchemaDef.FdSyncProjectGUID)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdSyncProjectGUID)]
        public Guid? SyncProjectGUID { get; set; }

        [Unique.Utilities.DTO.Reflection.ColumnAttribute(SchemaDef.FdSyncStatus)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdSyncStatus)]
        public int? SyncStatus { get; set; }

        /// <summary>
        /// A shallow copy is enough here, since all three members are value types.
        /// </summary>
        public DTOBasic Copy()
        {
            return (DTOBasic)MemberwiseClone();
        }
    }

    public class Query : CommonQuery<DTOBasic>
    {
    }
}
