/*
 * Holds the shared state and helpers for an operation that runs queries against the current
 * database and a secondary one, in one direction for a delete and the reverse for a restore. The
 * current catalog comes from the connection string, and the secondary name comes from the
 * SecondaryDatabase table; both are resolved when an instance is constructed. Progress and
 * failures are written to a DeleteRef row keyed by the reference GUID. The child rows of DeleteRef
 * are cleared by the CleanTempTables family when work ends. Schema and column-position lookups are
 * cached in per-instance dictionaries, which the static helpers take as arguments. Batched work
 * runs in one transaction through ExecuteDAOQueries, and any failure there rolls back, marks
 * DeleteRef as an error and throws.
 */
namespace Unique.Meta.RecordSystem
{
    #region Using Directives

    using Unique.CoreBase.Root.DAOCore;
    using DBSchema;
    using Lib.Model.Display;
    using Lib.NPoco;
    using System;
    using System.Collections.Generic;
    using System.Linq;
    using Unique.Cairs.LogDataChange.Model;
    using Unique.Framework.Logging.AutoExceptionReport;
    using Unique.Framework.Security.Model;
    using Unique.Lib.Model.Global;
    using Unique.Meta.BaseRule;
    using Unique.Meta.Cache;
    using Unique.Utilities;
    using DeleteStatus = Unique.DTO.Table.DeleteRef.DeleteStatus;

    #endregion

    public class BaseRecordMove
    {
        protected const string _SchemaName = "dbo";

        /// <summary>
        /// Source and target database names, fixed at construction by the direction of the
        /// operation.
        /// </summary>
        protected MoveDatabaseNames _Databases { get; set; }
        protected CairsSqlServerDB _DB { get; set; }

        protected Sql _SqlQuery { get; set; }
        protected Guid _DeleteRefGuid { get; set; }
        protected Dictionary<string, string> _PrimaryKeyFields { get; set; }
        /// <summary>
        /// Schema cache filled by LoadSchema; each key is loaded at most once per instance.
        /// </summary>
        protected Dictionary<string, RootDefinition> _TableSchema { get; set; }
        /// <summary>
        /// Per record type, a map from field name to its position in that type's field list; built
        /// lazily by GetIndexedColumns and passed to the static helpers.
        /// </summary>
        protected Dictionary<string, Dictionary<string, int>> _IndexedColumns { get; set; }
        protected HashSet<string> _SyncTablesInDelete { get; set; }
        protected bool _IsARestoreOperation { get; set; }
        protected string _BulkDeleteGuid { get; set; }

        protected string _MoveToDB { get; set; }
        protected string _MoveFromDB { get; set; }

        protected HashSet<string> _MissingPermissions { get; set; }
        protected string _AllMissingPermissions { get; set; }

        protected string _BasicAction { get; set; }

        protected UserPrivileges _UserPrivs { get; set; }

        /// <summary>
        /// Set while ExecuteQuery writes an error status to DeleteRef, so a failure during that
        /// write does not start another status write.
        /// </summary>
        private bool _WritingErrorStatus;

        /// <summary>
        /// Protected, so only subclasses construct it; construction runs a database query to
        /// resolve the database names, so a connection must be available.
        /// </summary>
        protected BaseRecordMove(Guid refGuid, bool isARestoreOperation, UserPrivileges userPrivs)
        {
            _IsARestoreOperation = isARestoreOperation;
            _UserPrivs = userPrivs;
            _BasicAction = _IsARestoreOperation ? ".INSERT" : ".DELETE";
            _DeleteRefGuid = refGuid;
            _DB = new CairsSqlServerDB();
            _Databases = GetDatabaseNames(_IsARestoreOperation);
            // Starts empty; ExecuteQuery treats empty SQL as a no-op that returns 0.
            _SqlQuery = Sql.Builder.Append("");
            _PrimaryKeyFields = new Dictionary<string, string>();
            _TableSchema = new Dictionary<string, RootDefinition>();
            _IndexedColumns = new Dictionary<string, Dictionary<string, int>>();
            _SyncTablesInDelete = new HashSet<string>();
            _MissingPermissions = new HashSet<string>();
            _AllMissingPermissions = string.Empty;
        }

        /// <summary>
        /// Resolves the source and target databases from the connection's InitialCatalog and the
        /// secondary name chosen by ArchiveDatabaseNameQuery. For example, with catalog Live and
        /// secondary Archive1, a delete moves from Live to Archive1 and a restore from Archive1 to
        /// Live.
        /// </summary>
        public static MoveDatabaseNames GetDatabaseNames(bool isARestore)
        {
            var query = ArchiveDatabaseNameQuery();
            MoveDatabaseNames val = new MoveDatabaseNames();
            var tempDB = new CairsSqlServerDB();
            var connBuilder = new System.Data.SqlClient.SqlConnectionStringBuilder(tempDB.ConnectionString);
            // ExecuteScalar yields the first column of the first row, so only one name is used
            // even if several rows match.
            var secondaryDbName = tempDB.ExecuteScalar<string>(query);

            val._MoveFromDB = isARestore ? secondaryDbName : connBuilder.InitialCatalog;
            val._MoveToDB = isARestore ? connBuilder.InitialCatalog : secondaryDbName;
            return val;
        }

        /// <summary>
        /// Selects secondary databases whose date range covers the current time, plus any row with
        /// no end date, so an open-ended row is returned whatever its start date.
        /// </summary>
        public static Sql ArchiveDatabaseNameQuery()
        {
            Sql query = Sql.Builder.Append("");
            query.Append($" SELECT DatabaseName FROM SecondaryDatabase WHERE ");
            query.Append($" (StartDate <= @0 AND EndDate >= @0) ", DateTime.Now);
            query.Append($" OR (EndDate IS NULL) ");
            return query;
        }

        /// <summary>
        /// Looks up a secondary database name by its GUID, taking the first column of the first row
        /// as GetDatabaseNames does.
        /// </summary>
        public static string GetArchiveDatabaseNameByGuid(string archiveGuid)
        {
            var query = ArchiveDatabaseNameByGuidQuery(archiveGuid);
            var tempDB = new CairsSqlServerDB();
            var secondaryDbName = tempDB.ExecuteScalar<string>(query);
            return secondaryDbName;
        }

        public static Sql ArchiveDatabaseNameByGuidQuery(string archiveGuid)
        {
            Sql query = Sql.Builder.Append("");
            query.Append($" SELECT DatabaseName FROM SecondaryDatabase WHERE ");
            query.Append($" GUID = @0 ", archiveGuid);
            return query;
        }

        /// <summary>
        /// Matches names case-insensitively and returns the inverse of Required for the first
        /// match; throws UniqueException when no field matches.
        /// </summary>
        public static bool IsNullableField(List<FieldDefinition> schemaFields, string fieldName)
        {
            foreach (FieldDefinition field in schemaFields)
                if (string.Compare(field.Name, fieldName, true) == 0)
                {
                    if (field.Required)
                        return false;
                    else
                        return true;
                }
            throw new UniqueException("Field not found in Schema.");
        }

        /// <summary>
        /// Caches the record type's schema in _TableSchema, then answers through GuidDataTypeField,
        /// which reads the metadata cache itself.
        /// </summary>
        protected bool GuidDataTypeFieldForDelete(string recordType, string fieldName)
        {
            LoadSchema(recordType);
            return GuidDataTypeField(recordType, fieldName);
        }

        /// <summary>
        /// True only when the first case-insensitive name match has data type Guid; a field missing
        /// from the schema gives false rather than an error.
        /// </summary>
        protected static bool GuidDataTypeField(string recordType, string fieldName)
        {
            RootDefinition schema = MetadataCache.Instance.FetchSchemaFromCache(recordType);
            foreach (FieldDefinition field in schema.FieldList)
            {
                if (string.Compare(field.Name, fieldName, true) == 0)
                {
                    if (string.Compare(field.DataType, typeof(Guid).Name, true) == 0)
                        return true;
                    else
                        return false;
                }
            }
            return false;
        }

        /// <summary>
        /// Same check by position: GetIndexedColumns finds the field's index in fields, so the
        /// field must be in the map or the lookup throws.
        /// </summary>
        protected static bool GuidDataTypeField(string recordType, string fieldName, List<FieldDefinition> fields, Dictionary<string, Dictionary<string, int>> indexedColumns)
        {
            int column = GetIndexedColumns(recordType, fieldName, fields, indexedColumns);

            if (string.Compare(fields[column].DataType, typeof(Guid).Name, true) == 0)
                return true;
            else
                return false;
        }

        /// <summary>
        /// Builds the name-to-position map for recordType the first time that type is seen and
        /// reuses it afterwards, ignoring the fields passed on later calls. Duplicate names keep
        /// their first position; for example, fields [GUID, Name, GUID] map GUID to 0 and Name to
        /// 1. The map uses the default case-sensitive comparer, and an unknown fieldName throws
        /// KeyNotFoundException from the indexer.
        /// </summary>
        protected static int GetIndexedColumns(string recordType, string fieldName, List<FieldDefinition> fields, Dictionary<string, Dictionary<string, int>> indexedColumns)
        {
            Dictionary<string, int> entry;
            if (!indexedColumns.TryGetValue(recordType, out entry))
            {
                entry = new Dictionary<string, int>();
                indexedColumns.Add(recordType, entry);
                for (int i = 0; i < fields.Count; i++) {
                    if (entry.ContainsKey(fields[i].Name)) { continue; }
                    entry.Add(fields[i].Name, i);
                } 
            }
            int column = indexedColumns[recordType][fieldName];
            return column;
        }

        /// <summary>
        /// If any index column is named GUID (in any case), returns only "GUID". Otherwise it
        /// returns every index column whose schema type is Guid, which can be an empty list.
        /// </summary>
        protected static List<string> GetPrimaryLookupFields(string tableName)
        {
            var lookupField = new List<string>();
            var keys = GetUniqueKeys(tableName);
            if (HasGuidField(keys))
            {
                lookupField.Add("GUID");
                return lookupField;
            }
            for (int i = 0; i < keys.Count; i++)
            {
                if (GuidDataTypeField(tableName, keys[i]))
                    lookupField.Add(keys[i]);
            }
            return lookupField;
        }

        /// <summary>
        /// Returns the table's primary key columns in key order, using the instance connection.
        /// </summary>
        protected List<string> GetPrimaryKeyField(string tableName)
        {
            Sql query = Sql.Builder.Append("");
            //PK Constraint Column Names
            query.Append(@"SELECT column_name as PrimaryKeyName
                FROM INFORMATION_SCHEMA.TABLE_CONSTRAINTS AS TC
                INNER JOIN
                INFORMATION_SCHEMA.KEY_COLUMN_USAGE AS KU
                ON TC.CONSTRAINT_TYPE = 'PRIMARY KEY' AND
                TC.CONSTRAINT_NAME = KU.CONSTRAINT_NAME AND 
                KU.table_name= @0
                ORDER BY KU.TABLE_NAME, KU.ORDINAL_POSITION", tableName);
            var result = _DB.Fetch<string>(query);
            return result;
        }

        /// <summary>
        /// The is_unique_constraint test accepts both 0 and 1, so columns from every index on the
        /// table are returned. A column that is in several indexes appears once per index.
        /// </summary>
        protected static List<string> GetUniqueKeys(string tableName)
        {
            Sql query = Sql.Builder.Append("");
            query.Append($@" SELECT col.name
                FROM sys.objects AS obj INNER JOIN
                    sys.columns AS col ON col.object_id = obj.object_id INNER JOIN
                    sys.index_columns AS idx_cols ON idx_cols.column_id = col.column_id AND idx_cols.object_id = col.object_id INNER JOIN
                    sys.indexes AS idx ON idx_cols.index_id = idx.index_id AND idx.object_id = col.object_id
                WHERE (obj.name = @0) AND (idx.is_unique_constraint = 0 OR idx.is_unique_constraint = 1)", tableName);
            var result = DatabaseCalls.GenericFetch<string>(query, false);
            return result;
        }

        protected static bool HasGuidField(List<string> keys)
        {
            foreach (string key in keys)
                if (string.Compare(key, "GUID", true) == 0)
                    return true;
            return false;
        }

        /// <summary>
        /// Sets one DeleteRef column for the current reference GUID. Any non-empty database
        /// argument switches the target to the source database's DeleteRef; its value is not
        /// otherwise used. Without it, the unqualified table in the connection's database is
        /// updated. fieldName goes into the SQL text; only value is a parameter.
        /// </summary>
        protected void UpdateDeleteRef(string fieldName, string value, string database = null)
        {
            Sql query = Sql.Builder.Append("");
            string newDatabaseName = string.Empty;

            if (!string.IsNullOrEmpty(database))
                newDatabaseName = _Databases._MoveFromDB + ".dbo.";

            query.Append($" UPDATE " + newDatabaseName + "DeleteRef ");
            query.Append($" SET " + fieldName + " = @0" +
                $@" WHERE GUID = @1 ", value, _DeleteRefGuid);
            ExecuteQuery(query);
        }

        protected void UpdateDeleteRef(Dictionary<string, string> updateItems)
        {
            Sql query = Sql.Builder.Append("");

            string prefix = "SET";
            query.Append($" UPDATE " + _Databases._MoveFromDB + ".dbo.DeleteRef");
            foreach (var item in updateItems)
            {
                query.Append($@" " + prefix + " " + item.Key + " = @0 ", item.Value);
                prefix = ",";
            }
            query.Append($@" WHERE GUID = @0 ", _DeleteRefGuid);
            ExecuteQuery(query);
        }

        /// <summary>
        /// Clears this operation's rows from the DeleteRef tables on the source database; pass true
        /// to keep the DeleteRef row itself.
        /// </summary>
        protected virtual void CallCleanTempTables(bool excludeDeleteRefRecord = false)
        {
            CleanTempTables(new List<string> { _DeleteRefGuid.ToString() }, _Databases._MoveFromDB, excludeDeleteRefRecord);
        }

        public static void CleanDeleteRefTables(string deleteRefGuid, bool isRestore = false)
        {
            CleanDeleteRefTables(new List<string> { deleteRefGuid }, isRestore);
        }

        /// <summary>
        /// Resolves the source database for the given direction, then clears every listed reference
        /// in one batch.
        /// </summary>
        public static void CleanDeleteRefTables(List<string> deleteRefGuids, bool isRestore = false)
        {
            var databaseNames = GetDatabaseNames(isRestore);
            CleanTempTables(deleteRefGuids, databaseNames._MoveFromDB);
        }

        private static void CleanTempTables(List<string> refGuids, string moveFromDatabaseName, bool excludeDeleteRefRecord = false)
        {
            Sql query = Sql.Builder.Append("");
            query.Append(" DELETE FROM " + moveFromDatabaseName + @".dbo.DeleteRefLookupItem WHERE DeleteRefGUID IN (@0)", refGuids);
            query.Append(" DELETE FROM " + moveFromDatabaseName + @".dbo.DeleteRefItem WHERE DeleteRefGUID IN (@0)", refGuids);
            query.Append(" DELETE FROM " + moveFromDatabaseName + @".dbo.DeleteRefDataChangeAssoc WHERE DeleteRefGUID IN (@0)", refGuids);
            if (!excludeDeleteRefRecord)
                query.Append(" DELETE FROM " + moveFromDatabaseName + @".dbo.DeleteRef WHERE GUID IN (@0) ", refGuids);
            DatabaseCalls.ExecuteSimpleQuery(query);
        }


        public static void RemoveBulkRecordsFromDeleteTables(string bulkdDeleteGuid, bool isRestore = false)
        {
            var databaseNames = GetDatabaseNames(isRestore);
            CleanBulkDeleteFromTempTables(bulkdDeleteGuid, databaseNames._MoveFromDB);
        }

        /// <summary>
        /// Removes every reference that belongs to a bulk delete. The DeleteRef rows go last
        /// because the child-table deletes find their targets through a subquery on DeleteRef;
        /// deleting those rows first would leave the child rows in place.
        /// </summary>
        private static void CleanBulkDeleteFromTempTables(string bulkDeleteGuid, string moveFromDatabaseName)
        {
            Sql query = Sql.Builder.Append("");
            query.Append(" DELETE FROM " + moveFromDatabaseName + @".dbo.DeleteRefLookupItem WHERE DeleteRefGUID");
            AddBulkDeletePart(query, bulkDeleteGuid, moveFromDatabaseName);

            query.Append(" DELETE FROM " + moveFromDatabaseName + @".dbo.DeleteRefItem WHERE DeleteRefGUID");
            AddBulkDeletePart(query, bulkDeleteGuid, moveFromDatabaseName);

            query.Append(" DELETE FROM " + moveFromDatabaseName + @".dbo.DeleteRefDataChangeAssoc WHERE DeleteRefGUID");
            AddBulkDeletePart(query, bulkDeleteGuid, moveFromDatabaseName);

            query.Append(" DELETE " + moveFromDatabaseName + @".dbo.DeleteRef 
                WHERE BulkDeleteGUID = @0 ", bulkDeleteGuid);
            DatabaseCalls.ExecuteSimpleQuery(query);
        }

        /// <summary>
        /// Appends the IN subquery that completes the WHERE DeleteRefGUID clause begun by the
        /// caller.
        /// </summary>
        private static void AddBulkDeletePart(Sql query, string bulkDeleteGuid, string moveFromDatabaseName)
        {
            query.Append($@" IN (SELECT GUID FROM " + moveFromDatabaseName + ".dbo.DeleteRef WHERE BulkDeleteGUID = @0) ", bulkDeleteGuid);
        }

        /// <summary>
        /// Returns the reference GUIDs of a bulk delete, optionally from a named archive. The
        /// archive name is bracket-quoted with ] doubled. Auto-select is off so NPoco sends the
        /// batch, which starts with USE, as written instead of generating a SELECT for it.
        /// </summary>
        public static List<Guid> GetDeleteRefsForBulkDelete(string bulkDeleteGuid, string archiveName = "")
        {
            Sql query = Sql.Builder.Append("");
            if (!string.IsNullOrEmpty(archiveName))
            {
                query.Append($" USE [" + archiveName.Replace("]", "]]") + "]; ");
            }
            query.Append("SELECT GUID FROM DeleteRef WHERE BulkDeleteGUID = @0", bulkDeleteGuid);
            var _DB = new CairsSqlServerDB();
            _DB.EnableAutoSelect = false;
            return _DB.Fetch<Guid>(query);
        }
        /// <summary>
        /// Runs a statement on the instance connection. On failure it aborts the transaction,
        /// records Error and the message on DeleteRef, and throws UniqueException. The status write
        /// itself runs through ExecuteQuery, so if it fails _WritingErrorStatus makes that nested
        /// call skip a second status write and just throw. The finally block clears the flag either
        /// way.
        /// </summary>
        protected int ExecuteQuery(Sql query)
        {
            if (string.IsNullOrEmpty(query.SQL))
                return 0;

            try
            {
                return _DB.Execute(query);
            }
            catch (Exception ex)
            {
                _DB.AbortTransaction();
                if (!_WritingErrorStatus)
                {
                    Dictionary<string, string> updateItems = new Dictionary<string, string>
                    {
                        { "DeleteStatus", $"{(byte)DeleteStatus.Error}" },
                        { "Message", ex.Message }
                    };
                    _WritingErrorStatus = true;
                    try
                    {
                        UpdateDeleteRef(updateItems);
                    }
                    finally
                    {
                        _WritingErrorStatus = false;
                    }
                }
                throw new UniqueException("There was an issue Deleting this record. " + ex.Message);
            }
        }

        /// <summary>
        /// Runs the Disconnect, InitialData and AdditionalTables standard queries, then the
        /// per-table queries, then the Reconnect, Cleanup and DataChangeRecord queries, in that
        /// order and in one transaction. Any exception goes to CancelQueryExecution, which always
        /// throws, so CommitTransaction is reached only when every step succeeded.
        /// </summary>
        protected virtual void ExecuteDAOQueries(Dictionary<string, ICommandBuilder> queries, RecordMoveDaoQueries standardQueries)
        {
            using (var cnx = DAOFactory.CreateGeneralConnectionManager(ConnectionInitializationBehavior.BeginTransaction, null))
            {
                try
                {
                    DatabaseCalls.RunSingleDAOQuery(cnx, standardQueries.DisconnectDataChangeQuery);
                    DatabaseCalls.RunSingleDAOQuery(cnx, standardQueries.DisconnectTablesQuery);
                    DatabaseCalls.RunSingleDAOQuery(cnx, standardQueries.InitialDataQuery);
                    DatabaseCalls.RunSingleDAOQuery(cnx, standardQueries.AdditionalTablesQuery);
                    QueryRunner(cnx, queries);
                    DatabaseCalls.RunSingleDAOQuery(cnx, standardQueries.ReconnectQuery);
                    DatabaseCalls.RunSingleDAOQuery(cnx, standardQueries.CleanupQuery);
                    DatabaseCalls.RunSingleDAOQuery(cnx, standardQueries.DataChangeRecordQuery);
                }
                catch (Exception ex)
                {
                    CancelQueryExecution(cnx, ex);
                }
                cnx.CommitTransaction();
            }
        }

        /// <summary>
        /// Runs each query once, collecting the failures, and retries them as long as a pass made
        /// progress. For example, 5 queries with 2 failing: the 2 are retried; if 1 then succeeds,
        /// the last one is retried alone, and if it fails again the whole pass failed, so it
        /// throws. A query that failed only because another query in the set had not yet run can
        /// succeed on a later pass.
        /// </summary>
        private void QueryRunner(IConnectionManager cnx, Dictionary<string, ICommandBuilder> queries)
        {
            Dictionary<string, ICommandBuilder> leftovers = new Dictionary<string, ICommandBuilder>();
            foreach (var query in queries)
            {
                using (var cmd = query.Value.BuildDbCommand(true))
                {
                    try
                    {
                        int result = cnx.ExecutionManager.ExecuteNonQuery(cmd);
                    }
                    catch (Exception)
                    {
                        leftovers.Add(query.Key, query.Value);
                    }
                }
            }

            if (leftovers.Any())
            {
                if (leftovers.Count < queries.Count)
                {
                    QueryRunner(cnx, leftovers);
                }
                else
                {
                    throw new UniqueException($"There was an issue running the queries. {leftovers.Count} failed to execute.", new Exception("Failed to re-run queries during the record move process."));
                }
            }
        }

        /// <summary>
        /// Rolls back, then clears the reference's child rows but keeps the DeleteRef row, so the
        /// following status update has a row to write Error and the message to. It then throws.
        /// </summary>
        private void CancelQueryExecution(IConnectionManager cnx, Exception ex)
        {
            cnx.RollbackTransaction();
            CallCleanTempTables(true);
            Dictionary<string, string> updateItems = new Dictionary<string, string>
            {
                { "DeleteStatus", $"{(byte)DeleteStatus.Error}" },
                { "Message", ex.Message }
            };
            UpdateDeleteRef(updateItems);
            throw new UniqueException("There was an issue with this record operation. " + ex.Message);
        }

        /// <summary>
        /// Loads each schema key at most once per instance; later calls keep the schema cached
        /// first.
        /// </summary>
        protected void LoadSchema(string schemaKey)
        {
            if (!_TableSchema.ContainsKey(schemaKey))
                _TableSchema.Add(schemaKey, MetadataCache.Instance.FetchSchemaFromCache(schemaKey));
        }

        /// <summary>
        /// Lists the parent tables referenced by the schema's foreign keys, skipping keys whose
        /// child field is not Guid-typed. Only the first field of each key is used, so a composite
        /// key is described by its first column pair. The type check finds the field in
        /// schema.FieldList through indexedColumns, keyed by the key's child table name.
        /// </summary>
        public static List<ParentTable> GetParentData(RootDefinition schema, Dictionary<string, Dictionary<string, int>> indexedColumns)
        {
            List<ParentTable> parentData = new List<ParentTable>();
            foreach (ForeignKeyDefinition foreignKey in schema.Table.ForeignKeyList)
            {
                if (!GuidDataTypeField(foreignKey.ChildTableKey, foreignKey.ChildFieldList[0], schema.FieldList, indexedColumns))
                    continue;

                ParentTable table = new ParentTable
                {
                    ReferencingTableName = foreignKey.ChildTableKey,
                    ReferencingFieldName = foreignKey.ChildFieldList[0],
                    ReferencedTableName = foreignKey.ParentTableKey,
                    ReferencedFieldName = foreignKey.ParentFieldList[0],
                };
                parentData.Add(table);
            }
            return parentData;
        }
    }

    /// <summary>
    /// Source and target database names for one direction of a move, filled by GetDatabaseNames.
    /// </summary>
    public class MoveDatabaseNames
    {
        public string _MoveFromDB { get; set; }
        public string _MoveToDB { get; set; }
    }
}
