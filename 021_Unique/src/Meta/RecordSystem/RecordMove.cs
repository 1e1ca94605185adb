namespace Unique.Meta.RecordSystem
{
    #region Using Directives

    using System;
    using System.Collections.Generic;
    using System.Linq;
    using Newtonsoft.Json;
    using Unique.Framework.Security.Model;
    using Unique.Lib.NPoco;
    using Unique.Meta.DBSchema;
    using Unique.Meta.SystemLibrary;
    using Unique.Utilities;
    using DeleteStatus = Unique.DTO.Table.DeleteRef.DeleteStatus;

    #endregion

    /// <summary>
    /// The columns of a table a move copies: every field of its schema but calculated ones and the
    /// row version, which the database fills itself.
    /// </summary>
    public class ColumnInfo
    {
        public List<string> InsertColumns { get; set; }

        public ColumnInfo(RootDefinition schema)
        {
            InsertColumns = (schema?.FieldList ?? new List<FieldDefinition>())
                .Where(f => string.IsNullOrEmpty(f.CalculatedFieldFormula) && !string.Equals(f.Name, "VersionStamp", StringComparison.OrdinalIgnoreCase))
                .Select(f => f.Name)
                .ToList();
        }
    }

    /// <summary>
    /// Carries out a delete plan (the DeleteRef row and its DeleteRefItem rows that RecordMoveDetails
    /// stored) by moving its records from the move-from database into the move-to database: to the
    /// archive, or (RestoreRecord) back from it. The plan itself is copied first, so the archive can
    /// restore it. Each record to delete is copied into its table of the move-to database and then
    /// deleted, children before the records they point at; the records of DeleteRefLookupItem (the
    /// ones the moved records point at) are copied too and stay; each record to disconnect gets its
    /// field set to null. permaDelete deletes without copying anything (the plan included).
    /// Everything runs in one transaction; the DeleteRef row ends Finished, or Error with the
    /// message (nothing is then changed).
    /// </summary>
    public class RecordMove : BaseRecordMove
    {
        protected Sql _RecordMoveQuery { get; set; }
        protected bool _PermaDelete { get; set; }

        public RecordMove(Guid deleteRefGuid, bool isARestoreOperation, bool permaDelete, UserPrivileges userPrivs)
            : base(deleteRefGuid, isARestoreOperation, userPrivs)
        {
            _PermaDelete = permaDelete;
            _RecordMoveQuery = Sql.Builder.Append("");
        }

        /// <summary>
        /// Moves the records of the plan (see the class). Throws when the plan holds no records or
        /// the user lacks the INSERT (restore) or DELETE right of one of its tables.
        /// </summary>
        public void MoveRecords()
        {
            List<PlanItem> items = _DB.Fetch<PlanItem>(Sql.Builder.Append("SELECT TableName, RecordGUID, Disconnect, FieldToDisconnect FROM " + FromTable("DeleteRefItem") +
                " WHERE DeleteRefGUID = @0 ORDER BY VersionStamp", _DeleteRefGuid));
            if (items.Count == 0)
            {
                throw new UniqueException("The delete plan " + _DeleteRefGuid + " holds no records.");
            }
            List<string> lookupTables = _DB.Fetch<string>(Sql.Builder.Append("SELECT DISTINCT TableName FROM " + FromTable("DeleteRefLookupItem") +
                " WHERE DeleteRefGUID = @0", _DeleteRefGuid));
            List<string> deleteTables = items.Where(i => !i.Disconnect).Select(i => i.TableName).Distinct(StringComparer.OrdinalIgnoreCase).ToList();

            foreach (string table in deleteTables)
            {
                if (!RecordLibrary.UserHasPermissionToPerformAction(_UserPrivs, table, _BasicAction))
                {
                    _MissingPermissions.Add(table + _BasicAction);
                }
            }
            if (_MissingPermissions.Count > 0)
            {
                _AllMissingPermissions = string.Join("", _MissingPermissions.Select(p => " " + p + ", "));
                RecordLibrary.ThrowMissingPermissionMessage(_AllMissingPermissions);
            }

            LoadPlanKeys(deleteTables.Concat(lookupTables).Concat(items.Select(i => i.TableName)));
            if (!_PermaDelete)
            {
                AddInitialDataToQuery();
                foreach (string table in lookupTables.Where(t => !deleteTables.Contains(t, StringComparer.OrdinalIgnoreCase)))
                {
                    CreateTableAddQuery(table, Columns(table), false);
                }
                foreach (string table in deleteTables)
                {
                    CreateTableAddQuery(table, Columns(table), true);
                }
            }
            foreach (PlanItem item in items.Where(i => i.Disconnect && !string.IsNullOrEmpty(i.FieldToDisconnect)))
            {
                _RecordMoveQuery.Append(" UPDATE " + FromTable(item.TableName) + " SET " + Quote(item.FieldToDisconnect) + " = NULL WHERE " +
                    Quote(_PrimaryKeyFields[item.TableName]) + " = @0 ", item.RecordGUID);
            }
            foreach (string table in Enumerable.Reverse(deleteTables))
            {
                _RecordMoveQuery.Append(" DELETE FROM " + FromTable(table) + " WHERE " + Quote(_PrimaryKeyFields[table]) + " IN (SELECT RecordGUID FROM " +
                    FromTable("DeleteRefItem") + " WHERE DeleteRefGUID = @0 AND TableName = @1 AND Disconnect = 0) ", _DeleteRefGuid, table);
            }

            _DB.BeginTransaction();
            ExecuteQuery(_RecordMoveQuery);
            _DB.CompleteTransaction();
            UpdateDeleteRef(new Dictionary<string, string>
            {
                { "DeleteStatus", $"{(byte)DeleteStatus.Finished}" },
                { "DeleteFinishDate", DateTime.Now.ToString("yyyy-MM-dd HH:mm:ss") }
            });
            CallCleanTempTables(true);
        }

        /// <summary>
        /// Copies the plan (its DeleteRef row, DeleteRefItem and DeleteRefLookupItem rows) into the
        /// move-to database, where a restore reads it.
        /// </summary>
        protected virtual void AddInitialDataToQuery()
        {
            _RecordMoveQuery.Append(" INSERT INTO " + ToTable("DeleteRef") + " (GUID, UserName, DeleteData, DeleteStartDate, DeleteConfirmDate, DeleteFinishDate, DeleteStatus, BulkDeleteGUID, Message)" +
                " SELECT GUID, UserName, DeleteData, DeleteStartDate, DeleteConfirmDate, DeleteFinishDate, DeleteStatus, BulkDeleteGUID, Message FROM " + FromTable("DeleteRef") + " WHERE GUID = @0 ", _DeleteRefGuid);
            _RecordMoveQuery.Append(" INSERT INTO " + ToTable("DeleteRefItem") + " (GUID, DeleteRefGUID, RecordGUID, AssociationGUID, TableName, DeleteSource, Disconnect, FieldToDisconnect)" +
                " SELECT GUID, DeleteRefGUID, RecordGUID, AssociationGUID, TableName, DeleteSource, Disconnect, FieldToDisconnect FROM " + FromTable("DeleteRefItem") + " WHERE DeleteRefGUID = @0 ", _DeleteRefGuid);
            _RecordMoveQuery.Append(" INSERT INTO " + ToTable("DeleteRefLookupItem") + " (GUID, DeleteRefGUID, RecordGUID, TableName)" +
                " SELECT GUID, DeleteRefGUID, RecordGUID, TableName FROM " + FromTable("DeleteRefLookupItem") + " WHERE DeleteRefGUID = @0 ", _DeleteRefGuid);
        }

        /// <summary>
        /// Copies the table's records of the plan into the move-to database: those of DeleteRefItem
        /// (to delete) when deleteThisRecordType, else those of DeleteRefLookupItem; a record whose
        /// key the move-to table already holds is not copied again.
        /// </summary>
        protected virtual void CreateTableAddQuery(string recordType, ColumnInfo columns, bool deleteThisRecordType)
        {
            string primaryField = _PrimaryKeyFields[recordType];
            AddTableInfoPart(_RecordMoveQuery, recordType);
            AddInsertPart(columns.InsertColumns, recordType, primaryField);
            AddTableSpecificInsertPart(recordType, primaryField, deleteThisRecordType);
            _RecordMoveQuery.AppendRaw(" AND " + Quote(primaryField) + " NOT IN (SELECT " + Quote(primaryField) + " FROM " + ToTable(recordType) + ") END ");
        }

        /// <summary>
        /// Names the table in the batch (a comment line), so a failing statement can be told by its table.
        /// </summary>
        protected void AddTableInfoPart(Sql query, string recordType)
        {
            query.AppendRaw(" /* " + (recordType ?? string.Empty).Replace("*/", "* /") + " */ ");
        }

        /// <summary>
        /// Opens a block with the INSERT of the columns into the move-to table from the same
        /// columns of the move-from table; AddTableSpecificInsertPart adds the rows it takes.
        /// </summary>
        protected void AddInsertPart(List<string> insertColumns, string recordType, string primaryField)
        {
            List<string> columns = insertColumns.Any(c => string.Equals(c, primaryField, StringComparison.OrdinalIgnoreCase))
                ? insertColumns : new[] { primaryField }.Concat(insertColumns).ToList();
            string list = string.Join(", ", columns.Select(Quote));
            _RecordMoveQuery.AppendRaw(" BEGIN INSERT INTO " + ToTable(recordType) + " (" + list + ") SELECT " + list + " FROM " + FromTable(recordType));
        }

        /// <summary>
        /// The WHERE of the INSERT: the records of the table the plan lists in DeleteRefItem (to
        /// delete) or DeleteRefLookupItem.
        /// </summary>
        protected void AddTableSpecificInsertPart(string recordType, string primaryField, bool deleteThisRecordType)
        {
            string planTable = deleteThisRecordType ? "DeleteRefItem" : "DeleteRefLookupItem";
            _RecordMoveQuery.Append(" WHERE " + Quote(primaryField) + " IN (SELECT RecordGUID FROM " + FromTable(planTable) +
                " WHERE DeleteRefGUID = @0 AND TableName = @1" + (deleteThisRecordType ? " AND Disconnect = 0" : "") + ") ", _DeleteRefGuid, recordType);
        }

        /// <summary>
        /// The key field of each table: as the plan names it (DeleteData.PrimaryKeyFields), else the
        /// table's primary key, else GUID.
        /// </summary>
        private void LoadPlanKeys(IEnumerable<string> tables)
        {
            string deleteData = _DB.ExecuteScalar<string>(Sql.Builder.Append("SELECT DeleteData FROM " + FromTable("DeleteRef") + " WHERE GUID = @0", _DeleteRefGuid));
            Dictionary<string, string> planKeys = null;
            if (!string.IsNullOrEmpty(deleteData))
            {
                planKeys = JsonConvert.DeserializeObject<DeleteData>(deleteData)?.PrimaryKeyFields;
            }
            foreach (string table in tables.Distinct(StringComparer.OrdinalIgnoreCase))
            {
                if (_PrimaryKeyFields.ContainsKey(table))
                    continue;
                string key;
                if (planKeys == null || !planKeys.TryGetValue(table, out key) || string.IsNullOrEmpty(key))
                {
                    key = GetPrimaryKeyField(table).FirstOrDefault() ?? "GUID";
                }
                _PrimaryKeyFields[table] = key;
            }
        }

        private ColumnInfo Columns(string table)
        {
            LoadSchema(table);
            return new ColumnInfo(_TableSchema[table]);
        }

        private string FromTable(string table)
        {
            return Quote(_Databases._MoveFromDB) + "." + _SchemaName + "." + Quote(table);
        }

        private string ToTable(string table)
        {
            return Quote(_Databases._MoveToDB) + "." + _SchemaName + "." + Quote(table);
        }

        private static string Quote(string name)
        {
            return "[" + (name ?? string.Empty).Replace("]", "]]") + "]";
        }

        /// <summary>
        /// Queues a saved edit of a field that the switch sync needs (see
        /// GetChangeDetailForSyncFieldQuery); nothing for any other field.
        /// </summary>
        public static void AddChangeDetailForSyncField(string recordGuid, string schemaKey, Guid dataChangeGuid, string fieldName)
        {
            DatabaseCalls.ExecuteQuery(GetChangeDetailForSyncFieldQuery(recordGuid, schemaKey, dataChangeGuid, fieldName));
        }

        /// <summary>
        /// The query that marks the record's data change Ready_to_Sync when the table's switch sync
        /// needs the field edited (its schema's SyncInfo.FieldsNeededBySync); an empty query for a
        /// field the sync does not need.
        /// </summary>
        public static Sql GetChangeDetailForSyncFieldQuery(string recordGuid, string schemaKey, Guid dataChangeGuid, string fieldName)
        {
            RootDefinition schema = Unique.Meta.Cache.MetadataCache.Instance.FetchSchemaFromCache(schemaKey);
            if (schema == null || !schema.SyncInfo.FieldsNeededBySync.Contains(fieldName, StringComparer.OrdinalIgnoreCase))
            {
                return Sql.Builder.Append("");
            }
            return Sql.Builder.Append("UPDATE SystemDataChange SET ChangeStatus = @0 WHERE GUID = @1 AND SystemRecordReferenceGUID = @2",
                (byte)Unique.DTO.Table.SystemDataChange.ChangeStatus.Ready_to_Sync, dataChangeGuid, Guid.Parse(recordGuid));
        }

        /// <summary>
        /// One DeleteRefItem row as MoveRecords reads it.
        /// </summary>
        public class PlanItem
        {
            public string TableName { get; set; }
            public Guid RecordGUID { get; set; }
            public bool Disconnect { get; set; }
            public string FieldToDisconnect { get; set; }
        }
    }
}
