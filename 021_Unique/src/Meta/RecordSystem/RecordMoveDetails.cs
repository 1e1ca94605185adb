using System;
using System.Collections.Generic;
using System.Linq;
using Unique.Framework.Security.Model;
using Newtonsoft.Json;
using Newtonsoft.Json.Linq;
using Unique.DAL;
using Unique.Meta.Cache;
using Unique.Meta.DBSchema;
using Unique.Meta.SystemLibrary;
using Unique.Utilities;
using Unique.Lib.NPoco;
using Unique.Meta.Report;
using Unique.CoreBase.Root.DAOCore;
using static Unique.Utilities.Extensions;

namespace Unique.Meta.RecordSystem
{
    /// <summary>
    /// Builds the delete or restore plan for one record. It writes a DeleteRef row and
    /// DeleteRefItem rows for linked records, counts them per table, checks rights and stores the
    /// plan as JSON on the DeleteRef row.
    /// </summary>
    public class RecordMoveDetails : BaseRecordMove
    {
        protected Dictionary<string, ChildTableInfo> _ChildTableInfo { get; set; }
        private Dictionary<string, List<ChildTable>> _ChildrenByParent { get; set; }
        private AdditionalConnectionInfo _AdditionalInfo { get; set; }
        private string _RecordType { get; set; }
        private Guid _RecordGUID { get; set; }
        /// <summary>
        /// Keyed by table name. The inner key is true for records to disconnect and false for
        /// records to delete, and both keys are present once a table is added.
        /// </summary>
        public Dictionary<string, Dictionary<bool, int>> RecordsAffected { get; set; } //Stores information for records affected dialogue
        public Dictionary<string, HashSet<string>> _DisconnectRecords { get; set; }

        //Records marked for deleting in the _DeleteRefItem
        public Dictionary<string, int> RecordsToDelete { get; set; }
        //Records marked for disconnection in the _DeleteRefItem
        public Dictionary<string, int> RecordsToAlter { get; set; }

        #region Constructor
        /// <summary>
        /// Builds the plan in one transaction and returns its DeleteRef GUID with the per-table
        /// counts. When any affected table lacks rights, the transaction is aborted before
        /// RecordLibrary reports the missing permissions.
        /// </summary>
        public static DeleteInfo GetRecordMoveDetails(Guid recordGUID, string recordType, UserPrivileges userPrivs,
                                                                bool isARestoreOperation = false, string bulkDeleteGuid = "")
        {
            var move = new RecordMoveDetails(recordGUID, recordType, userPrivs, isARestoreOperation, bulkDeleteGuid);
            return move.GetRecordMoveDetails();
        }

        /// <summary>
        /// The base class is given a fresh GUID, so each instance builds exactly one plan under its
        /// own DeleteRef.
        /// </summary>
        public RecordMoveDetails(Guid recordGUID, string recordType, UserPrivileges userPrivs, 
                                                bool isARestoreOperation, string bulkDeleteGuid = "") 
            : base(Guid.NewGuid(), isARestoreOperation, userPrivs)
        {
            _RecordGUID = recordGUID;
            _RecordType = recordType;
            _BulkDeleteGuid = bulkDeleteGuid;
            _AdditionalInfo = new AdditionalConnectionInfo();
            _ChildTableInfo = new Dictionary<string, ChildTableInfo>();
            _ChildrenByParent = new Dictionary<string, List<ChildTable>>();
            _DisconnectRecords = new Dictionary<string, HashSet<string>>();
            // Seeded with 1 for the root record itself, so a record with no children still reports
            // one delete.
            RecordsToDelete = new Dictionary<string, int> { { recordType, 1 } };
            RecordsToAlter = new Dictionary<string, int>();
            RecordsAffected = new Dictionary<string, Dictionary<bool, int>>();

        }
        #endregion
        /// <summary>
        /// The Records lookup all child records of the RecordType and if a child is referenced, 
        /// the Record is added to the PrimaryKey[CHILD] list.
        /// if the Children have children, that list is looped to find those records as well.
        /// After all child Records are added, if the child is a "Custom Relationship", 
        /// the Foreign Key's are examined and all possible associated records are added as well.
        /// </summary>

        private DeleteInfo GetRecordMoveDetails()
        {
            // All inserts below share this transaction, so missing rights roll back the DeleteRef
            // row and every item written for it.
            _DB.BeginTransaction();

            // The DeleteRef row and the root item are written before the child walk adds further
            // items under the same DeleteRefGuid.
            InsertInitialData();

            // Recursive: every table reached through a non-nullable key is walked in turn.
            AddDeleteRefItems(_RecordType);

            //Restore doesn't worry about AssociationRecord or Association to ConnectRecord Records 
            if (!_IsARestoreOperation)
            {
                // Must run before GetAffectedRecords, which reads RecordsToAlter.
                AdjustDisconnectRecords();

                //Association save doesn't delete other association Records
                CleanDeleteRefTable();
            }
            
            // Counting and permission checks run after the adjustments so they see only the final
            // counts.
            GetAffectedRecords();

            if (_MissingPermissions.Any())
            {
                _DB.AbortTransaction();
                RecordLibrary.ThrowMissingPermissionMessage(_AllMissingPermissions??"");
            }
            else
            {
                StoreDeleteData();
                _DB.CompleteTransaction();
            }

            //Query DeleteRef for Record Specifics
            return new DeleteInfo(_DeleteRefGuid, RecordsAffected, _MissingPermissions);
        }

        #region RecordsAffected
        /// <summary>
        /// For Buttons Records/Connections and Records To Delete.
        /// </summary>
        private void GetConnectionRecordCount()
        {
            // Get original Ref Guid
            GetOriginalDeleteRefGuid();
            // Only reached on restore. Disconnect counts come from the earlier delete's items, not
            // from this walk.
            var recordsToReconnect = GetRecordsToReconnect();

            foreach (var record in recordsToReconnect)
            {
                // On restore, the disconnect walk is skipped, so RecordsToAlter starts empty, and
                // GROUP BY yields each table once; Add therefore never meets an existing key.
                RecordsToAlter.Add(record.TableName, record.Records_To_Reconnect);
            }
        }

        private void GetOriginalDeleteRefGuid()
        {
            Sql sqlStatement = Sql.Builder.Append("");
            // Takes the earliest DeleteRef for this record by VersionStamp, excluding the one
            // being built now.
            sqlStatement.Append(" USE " + _Databases._MoveFromDB + ";" +
                                @"
                SELECT DeleteRefGUID 
                FROM DeleteRefItem
                WHERE RecordGUID  = @0
                AND TableName  = @1
                AND DeleteRefGUID != @2
                ORDER BY VersionStamp ASC ", _RecordGUID, _RecordType, _DeleteRefGuid);

            // Off so NPoco runs the statement as written instead of adding its own SELECT prefix.
            _DB.EnableAutoSelect = false;
            _AdditionalInfo.OriginalDeleteRefGuid = _DB.FirstOrDefault<Guid>(sqlStatement);
        }

        private List<AffectedRecord> GetRecordsToReconnect()
        {
            Sql sqlStatement = Sql.Builder.Append("");
            // The column aliases must match AffectedRecord property names for NPoco to map them.
            sqlStatement.Append(@"
                SELECT TableName, COUNT(TableName) AS Records_To_Reconnect
                FROM DeleteRefItem
                WHERE DeleteRefGUID = @0
                AND Disconnect = 1
                GROUP BY TableName ", _AdditionalInfo.OriginalDeleteRefGuid);

            var records = _DB.Fetch<AffectedRecord>(sqlStatement);
            return records;
        }
        #endregion RecordsAffected

        #region Storing Deleted Data

        private void StoreDeleteData()
        {
            //Add any additional info that is needed for connections and serialize it
            _AdditionalInfo.HasConnectionRecords = RecordsToAlter.Count > 0;
            var records = new RecordDeleteInformation(RecordsToDelete,
                                                                        RecordsToAlter,
                                                                        _ChildrenByParent);

            var deleteData = new DeleteData(_PrimaryKeyFields, records,
                                                            _TableSchema,
                                                            _SyncTablesInDelete,
                                                            _AdditionalInfo);

            // The whole plan, table schemas included, is stored as JSON, so renaming members of
            // DeleteData or its parts changes the stored format.
            var dataString = JsonConvert.SerializeObject(deleteData);
            var updateFieldValuePairs = new Dictionary<string, string> { { "DeleteData", dataString } };

            UpdateDeleteRef(updateFieldValuePairs);
        }
        #endregion Storing Deleted Data

        #region DisconnectRecords
        /// <summary>
        /// Ex: Delete Operation on GroupTypes should not delete GroupSettings that reference Conditions.  Should set Condition's GroupSettingsGUID == null
        /// if (GroupSetting in DeleteRefItem) && _ConnectRecords[GroupSetting] = GroupSetting.recordGUID
        /// Delete Condition.recordGUID
        /// 
        /// _ConnectRecords is a list of Disconnect records that exist in the delete Ref, Some of these do not
        /// need to be Disconnect because the delete type dictates the record will be removed, in the example above, 
        /// Don't record the Condition.GroupGUID unless the Condition when it exists in the DeleteRef.TableName = "GroupSetting"
        /// 
        /// For example, Group => GroupType, Condition => GroupSetting, GroupSetting => Group
        /// If the delete reference table has the Group (from GroupType) and later finds Condition, it should record Condition => GroupSetting and DeleteTable = Group
        /// Delete Group when we find Condition, 
        /// At the end of the query, delete all entries with Disconnect = True AND TableName = "Group" 
        /// </summary>
        private void AdjustDisconnectRecords()
        {
            var unneededRecords = GetUneededDeleteRefItems();

            foreach (var recordChange in unneededRecords)
            {
                // Assumes every table returned already has an entry in RecordsToAlter; the indexer
                // throws otherwise.
                RecordsToAlter[recordChange.TableName] -= recordChange.TableCountToRemove; // if it's already set we don't need it later
            }
        }

        private List<DeleteRefItemsToRemove> GetUneededDeleteRefItems()
        {
            var action = new FindUneededDeleteRefItems(_DeleteRefGuid);
            action.DataChangeQuery();
            var unneededRecords = action.GetUneededRecords(_DB);

            return unneededRecords;
        }
        #endregion end of Disconnectling

        #region CleanDeleteRefTable
        /// <summary>
        /// For Saving records with association Records, 
        /// remove all records with DeleteRefGuid
        /// (Saving any Record with an association record will delete all 
        /// Records including existing associationRecords)
        /// </summary>
        private void CleanDeleteRefTable()
        {
            var action = new RemoveUneededDeleteRefItems(_DeleteRefGuid);
            action.DataChangeQuery();
            var recordsRemoved = action.RemoveUneededRecords(_DB);
        }
        #endregion CleanDeleteRefTable

        #region AffectedRecords
        private void GetAffectedRecords()
        {
            // Deletes are added before disconnects, so a table seen in both is permission-checked
            // once, on first sight.
            AddAffectedRecords(RecordsToDelete, false);
            if (_IsARestoreOperation)
            {
                GetConnectionRecordCount();
            }

            AddAffectedRecords(RecordsToAlter, true);
        }

        /// <summary>
        /// The rights check and failure audit run only when a table is first added. Both bool keys
        /// are always left present. Example: RecordsToDelete {A: 3} then RecordsToAlter {A: 2}
        /// gives RecordsAffected[A] = {false: 3, true: 2}.
        /// </summary>
        private void AddAffectedRecords(Dictionary<string, int> recordsToAdd, bool isDisconnectRecord)
        {
            foreach (var table in recordsToAdd)
            {
                Dictionary<bool, int> tableChanges;
                if (!RecordsAffected.TryGetValue(table.Key, out tableChanges))
                {
                    tableChanges = new Dictionary<bool, int>();
                    RecordsAffected.Add(table.Key, tableChanges);

                    if (!RecordLibrary.UserHasPermissionToPerformAction(_UserPrivs,
                                                                    table.Key, _BasicAction))
                    {
                        _MissingPermissions.Add(table.Key);
                        _AllMissingPermissions = (" " + _AllMissingPermissions + " " + table.Key + _BasicAction + ", ");
                        RecordLibrary.LogFailureAudit(_UserPrivs, _RecordType, table.Key, _BasicAction);
                    }
                }

                int records;
                if (!tableChanges.TryGetValue(isDisconnectRecord, out records))
                {
                    records = 0;
                    tableChanges.Add(isDisconnectRecord, records);
                }

                tableChanges[isDisconnectRecord] += table.Value;

                int falseValue;
                if (!tableChanges.TryGetValue(!isDisconnectRecord, out falseValue))
                {
                    falseValue = 0;
                    tableChanges.Add(!isDisconnectRecord, falseValue);
                }
            }
        }
        #endregion AffectedRecords


        #region InsertDeleteRefData
        
        /// <summary>
        /// For the Gui to display the parent Records that are impacted by this action
        /// </summary>
        private void InsertInitialData()
        {
            AddDeleteRefRecord();
            // The root record is always looked up by its GUID column.
            _PrimaryKeyFields.Add(_RecordType, "GUID");

            InsertFirstDeleteRefItem();
            ExecuteQuery(_SqlQuery);
        }

        private void AddDeleteRefRecord()
        {
            // Null rather than empty, so single deletes store NULL in BulkDeleteGUID.
            if (String.IsNullOrEmpty(_BulkDeleteGuid))
                _BulkDeleteGuid = null;

            _SqlQuery.Append(" INSERT INTO " + _Databases._MoveFromDB + ".dbo.DeleteRef ");
            _SqlQuery.Append(@" (GUID, UserName, DeleteStartDate, 
                DeleteStatus, BulkDeleteGUID)");
            _SqlQuery.Append(@" VALUES(@0, @1, @2, @3, @4) ",
                    _DeleteRefGuid, _UserPrivs.FirstName + " " + _UserPrivs.LastName, DateTime.Now, (byte)0, _BulkDeleteGuid);
        }

        private void InsertFirstDeleteRefItem()
        {
            _SqlQuery.Append(" INSERT INTO " + _Databases._MoveFromDB + ".dbo.DeleteRefItem ");
            _SqlQuery.Append(" (DeleteRefGUID, RecordGUID, AssociationGUID, ");
            _SqlQuery.Append(" TableName, DeleteSource) ");
            _SqlQuery.Append(" VALUES(@0, @1, @2, @3, @4) ",
                        _DeleteRefGuid, _RecordGUID, null, _RecordType, 0, (byte)0);
        }

        /// <summary>
        /// Only call 1x per table.Name key
        /// Get all related tables only 1x per table for speed.
        /// </summary>
        /// <param name="recordType"> </param>
        private void AddDeleteRefItems(string recordType)
        {
            ChildTableInfo childTables;
            // Besides saving time, this lookup matters: LoopThroughForeignKeys uses Add on
            // _ChildrenByParent, which would throw if a record type were loaded twice.
            if (!_ChildTableInfo.TryGetValue(recordType, out childTables))
            {
                childTables = GetChildTablesFromSchema(recordType);
                _ChildTableInfo.Add(recordType, childTables); // try to speedup by not re-looping multiple times
            }

            // Tables with fields needed by sync are recorded so the stored plan carries them.
            CheckDataChangeRecordCreation(recordType);

            FindRelatedRecordsToDelete(childTables.DeleteTables);

            //This method is skipped if the delete action is restore
            if (!_IsARestoreOperation)
            {
                // moves, soon to be disconnects, records
                FindRelatedRecordsToDisconnect(childTables.DisconnectTables);
            }
        }

        private ChildTableInfo GetChildTablesFromSchema(string recordType)
        {
            LoadSchema(recordType);
            return LoopThroughForeignKeys(recordType);
        }

        private ChildTableInfo LoopThroughForeignKeys(string recordType)
        {
            // Precondition: LoadSchema has already put recordType into _TableSchema.
            RootDefinition def = _TableSchema[recordType];

            var deleteTables = new List<ChildTable>();
            var possibleDisconnectTables = new List<ChildTable>();
            var allChildren = new List<ChildTable>();

            var childTableInfo = new ChildTableInfo();

            // Only relationships where this record type is the ChildTableKey side are kept; the
            // ParentTableKey table becomes the child here. Entries without a constraint name are
            // skipped.
            foreach (ForeignKeyDefinition fKey in def.CustomRelationshipList)
            {
                if (string.IsNullOrEmpty(fKey.ConstraintName))
                {
                    continue;
                }

                if (string.Compare(recordType, fKey.ChildTableKey, true) == 0) //There are two tables we're examining, record type and the children
                {
                    var table = new ChildTable()
                    {
                        ReferencedTableName = fKey.ChildTableKey,
                        ReferencingTableName = fKey.ParentTableKey,
                        ReferencingFieldName = fKey.ParentFieldList[0],
                        ConstraintName = fKey.ConstraintName
                    };
                    RootDefinition referencedTableSchema;
                    if (!_TableSchema.TryGetValue(table.ReferencingTableName, out referencedTableSchema))
                    {
                        // Falls back to the metadata cache when the referencing table's schema is
                        // not loaded here; that schema is not added to _TableSchema.
                        referencedTableSchema = MetadataCache.Instance.FetchSchemaFromCache(table.ReferencingTableName);
                    }
                    allChildren.Add(table);

                    // Decided on the first referencing field only. Nullable means the child
                    // survives with the key set to null; non-nullable means it must be deleted
                    // too.
                    bool isNullableField = IsNullableField(referencedTableSchema.FieldList, table.ReferencingFieldName);
                    if (isNullableField) 
                    {
                        possibleDisconnectTables.Add(table);
                    }
                    else
                    {
                        deleteTables.Add(table);                        
                    }
                }
            }

            childTableInfo.DeleteTables = deleteTables;
            childTableInfo.DisconnectTables = possibleDisconnectTables;
            _ChildrenByParent.Add(recordType, allChildren);

            return childTableInfo;
        }

        /// <summary>
        /// Delete tables are not nullable and will be record deletes.
        /// </summary>
        /// <param name="relatedTables"></param>
        private void FindRelatedRecordsToDelete(List<ChildTable> relatedTables) // Loops for All Delete ITems
        {
            foreach (var deleteTable in relatedTables)
            {
                // Only GUID-typed keys are followed.
                if (!GuidDataTypeField(deleteTable.ReferencingTableName, deleteTable.ReferencingFieldName))
                {
                    continue;
                }

                // Tables without a primary lookup field are skipped, since the first lookup field
                // keys the items.
                List<string> lookupFields = GetPrimaryLookupFields(deleteTable.ReferencingTableName);
                if (!lookupFields.Any())
                {
                    continue;
                }

                // Zero inserted rows means no linked records, so the table is neither counted nor
                // walked further.
                int recordCount = RunDeleteRefItemInsertQuery(deleteTable, lookupFields);
                if (recordCount > 0)
                {
                    AddPrimaryKeysToDictionary(deleteTable.ReferencingTableName, lookupFields);
                    UpdateRecordsToDelete(deleteTable.ReferencingTableName, recordCount);
                    AddDeleteRefItems(deleteTable.ReferencingTableName);
                }
            }
        }

        /// <summary>
        /// Disconnect tables have a nullable field and the mover changes the key to null, preserving the Associations.  Loops for Disconnects
        /// Records include any attachments associated with the records primary key.
        /// </summary>
        /// <param name="relatedTables"></param>
        private void FindRelatedRecordsToDisconnect(List<ChildTable> relatedTables) // Loops to add Disconnect Items
        {
            foreach (var disconnectTables in relatedTables)
            {
                if (!GuidDataTypeField(disconnectTables.ReferencingTableName, disconnectTables.ReferencingFieldName))
                {
                    continue;
                }

                List<string> lookupFields = GetPrimaryLookupFields(disconnectTables.ReferencingTableName);
                if (!lookupFields.Any())
                {
                    continue;
                }

                // Passing 1 marks these items as Disconnect, which GetRecordsToReconnect counts on
                // a later restore.
                int recordCount = RunDeleteRefItemInsertQuery(disconnectTables, lookupFields, 1);
                if (recordCount > 0)
                {
                    AddPrimaryKeysToDictionary(disconnectTables.ReferencingTableName, lookupFields);
                    UpdateRecordsToDisconnect(disconnectTables, recordCount);
                }
            }
        }

        private int RunDeleteRefItemInsertQuery(ChildTable table, List<string> keys, byte disconnect = 0)
        {
            var deleteRefIemQuery = new DeleteRefItemInsert(_DeleteRefGuid, _Databases._MoveFromDB);
            Sql sqlStatement = deleteRefIemQuery.DataChangeQuery(table, keys, disconnect);
            return ExecuteQuery(sqlStatement);
        }

        private void CheckDataChangeRecordCreation(string recordType)
        {
            RootDefinition def = _TableSchema[recordType];

            if (def.SyncInfo.FieldsNeededBySync.Any())
                _SyncTablesInDelete.Add(recordType);
        }

        private void AddPrimaryKeysToDictionary(string recordType, List<string> keys)
        {
            // The first lookup field recorded for a table is kept on later calls.
            if (!_PrimaryKeyFields.ContainsKey(recordType))
                _PrimaryKeyFields.Add(recordType, keys[0]);
        }

        private void UpdateRecordsToDisconnect(ChildTable table, int recordsToDisconnect)
        {
            //ConnectionTables //referencingTableName + ___ + referencingFieldName
            var key = table.ReferencingTableName + "___" + table.ReferencingFieldName;
            if (!_AdditionalInfo.ConnectionTables.ContainsKey(key))
            {
                _AdditionalInfo.ConnectionTables.Add(key, table);
            }
            int records;
            // On a miss, records is 0, so the entry starts at zero before the count is added.
            if (!RecordsToAlter.TryGetValue(table.ReferencingTableName, out records))
            {
                RecordsToAlter.Add(table.ReferencingTableName, records);
            }

            RecordsToAlter[table.ReferencingTableName] += recordsToDisconnect;
        }

        private void UpdateRecordsToDelete(string recordType, int recordsToDelete)
        {
            int records;
            if (!RecordsToDelete.TryGetValue(recordType, out records))
            {
                RecordsToDelete.Add(recordType, records);
            }

            RecordsToDelete[recordType] += recordsToDelete;
        }

        #endregion

    }
}
