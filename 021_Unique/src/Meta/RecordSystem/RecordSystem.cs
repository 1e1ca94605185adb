/*
 * Applies a user's pending cell edits from SystemPendingEdit to their tables and records the
 * change history. SaveRecord loads the edits of one root record and SaveForExistingRecords loads
 * all of the user's edits; both then call UpdateMethods. UpdateMethods decodes each edit's JSON,
 * builds one parameterized UPDATE per edit and runs them, then deletes the pending rows whose
 * update succeeded. A failed update writes its message back onto the pending row, which is kept. A
 * background task then builds SystemDataChange, bulk-edit association and change detail rows in
 * memory, bulk-copies them and runs any sync-field queries.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.DTO.Table.SystemDataChange;
using Unique.Framework.Security.Model;
using Unique.Lib.Model.Display;
using Unique.Lib.NPoco;
using Unique.Meta.Cache;
using Unique.Meta.Def;
using Unique.Meta.DBSchema;
using Unique.Meta.Schema.Model;
using Unique.Meta.SystemLibrary;
using Unique.Utilities;
using BaseDatabaseCalls = Unique.Utilities.DatabaseCalls;
using SystemDataChangeDetail = Unique.DTO.Table.SystemDataChangeDetail;
using BulkEditDataChangeAssoc = Unique.DTO.Table.BulkEditDataChangeAssoc;

namespace Unique.Meta.RecordSystem
{
    /// <summary>
    /// Shared save pipeline. A subclass must set RecordChanges before calling UpdateMethods,
    /// because UpdateMethods reads its Count.
    /// </summary>
    public class SaveBase
    {
        protected UserPrivileges UserPriv { get; set; }
        protected List<RecordChange> RecordChanges { get; set; }
        protected DTOBasic DataChangeRecord { get; set; }
        protected List<QueryInfo> UpdateQueries { get; set; }
        protected List<Sql> CleanUpQueries { get; set; }
        /// <summary>
        /// Passed to the BaseRecord helpers with a schema key and field name, and kept for the life
        /// of the instance so every change in one save reuses the same field information.
        /// </summary>
        private Dictionary<string, Dictionary<string, FieldDefinition>> _Fields { get; set; }
        private HashSet<Guid> BulkChangeHash { get; set; }

        /// <summary>
        /// These four lists collect rows across all changes so that AddDataChangeRecords can write
        /// each table with a single bulk copy at the end.
        /// </summary>
        private List<DTOBasic> _DataChanges { get; set; }
        private List<BulkEditDataChangeAssoc.DTOBasic> _BulkEditDataChangeAssocRecords { get; set; }
        private List<SystemDataChangeDetail.DTOBasic> _DataChangeDetailRecords { get; set; }
        private List<Sql> _SyncQueries { get; set; }

        public SaveBase(UserPrivileges userPriv)
        {
            UserPriv = userPriv;
            _Fields = new Dictionary<string, Dictionary<string, FieldDefinition>>();
            UpdateQueries = new List<QueryInfo>();
            CleanUpQueries = new List<Sql>();
            BulkChangeHash = new HashSet<Guid>();
            _DataChanges = new List<DTOBasic>();
            _BulkEditDataChangeAssocRecords = new List<BulkEditDataChangeAssoc.DTOBasic>();
            _DataChangeDetailRecords = new List<SystemDataChangeDetail.DTOBasic>();
            _SyncQueries = new List<Sql>();
        }

        /// <summary>
        /// With no pending changes nothing runs, so no UPDATE, cleanup or history row is produced.
        /// </summary>
        protected void UpdateMethods()
        {
            if (RecordChanges.Count > 0)
            {
                
                CreateUpdateQueryFromChanges();
                RunQueries();
                // History is built only after RunQueries, because failed updates set CellError and
                // AddDataChangeRecords uses it to skip them. The task is started and not awaited,
                // so the method returns before history is written, and an exception inside the
                // task does not reach the caller.
                var task = new System.Threading.Tasks.Task(() =>
                {
                    AddDataChangeRecords();
                });
                
                task.Start();
               
                
            }   
        }

        /// <summary>
        /// Inserts the row at once and keeps it in DataChangeRecord, which AddDataChangeRecordsOld
        /// and UpdateDetailRecords read afterwards. When an impersonator is set, the history is
        /// credited to the impersonator rather than the impersonated user.
        /// </summary>
        protected Guid InsertDataChangeRecord(Guid refGuid)
        {
            DataChangeRecord = new DTOBasic()
            {
                GUID = Guid.NewGuid(),
                SystemRecordReferenceGUID = refGuid,
                UserGUID = UserPriv.ImpersonatorGuid ?? UserPriv.UserGUID,
                ActivityDateTime = DateTime.Now,
                ChangeSource = 0
            
            };
            CommonTableQuery<DTOBasic>.Insert(DataChangeRecord);
            return DataChangeRecord.GUID;
        }

        /// <summary>
        /// Builds the same row as InsertDataChangeRecord but does not insert it or touch
        /// DataChangeRecord; the caller collects it for a later bulk copy.
        /// </summary>
        protected DTOBasic CreateDataChangeRecord(Guid refGuid)
        {
            var record = new DTOBasic()
            {
                GUID = Guid.NewGuid(),
                SystemRecordReferenceGUID = refGuid,
                UserGUID = UserPriv.ImpersonatorGuid ?? UserPriv.UserGUID,
                ActivityDateTime = DateTime.Now,
                ChangeSource = 0

            };
            return record;
        }

        /// <summary>
        /// For an edit that was loaded with a stored CellError, the message is passed to
        /// SaveNew.CannotSave first. The JSON must be decoded before CreateUpdateQuery, because
        /// that method reads change.Values.
        /// </summary>
        protected void CreateUpdateQueryFromChanges()
        {
            foreach (RecordChange change in RecordChanges)
            {
                if (!string.IsNullOrEmpty(change.CellError))
                {
                    SaveNew.CannotSave(change.CellError);
                }
                change.GetChangeValuesFromJsonData();
                CreateUpdateQuery(change);
            }
        }

        protected void CreateUpdateQuery(RecordChange change)
        {
            Sql query2 = Sql.Builder.Append("");
            RootDefinition meta = MetadataCache.Instance.FetchSchemaFromCache(change.SchemaKey);
            // The first field of the cached schema's field list is used as the key column in the
            // WHERE clause.
            string primaryKey = meta.FieldList[0].Name;
            // The column is set to NewKey, not NewValue. For a plain field,
            // GetChangeValuesFromJsonData has already copied NewValue into NewKey, so the typed
            // value is written; for a lookup field, the key is written.
            query2.Append(" UPDATE " + QuoteIdentifier(change.SchemaKey) + " SET " + QuoteIdentifier(change.FieldName) + " = @0 WHERE "+primaryKey+" = @1 ", change.Values.NewKey, change.SystemRecordReferenceGUID);
            UpdateQueries.Add(new QueryInfo(query2, change));
        }

        /// <summary>
        /// Wraps a name in brackets and doubles any closing bracket, so "a]b" becomes "[a]]b]". A
        /// null name becomes "[]".
        /// </summary>
        private static string QuoteIdentifier(string name)
        {
            return "[" + (name ?? string.Empty).Replace("]", "]]") + "]";
        }

        /// <summary>
        /// Updates run first, so CleanUpQueries holds deletes only for edits whose update
        /// succeeded.
        /// </summary>
        protected void RunQueries()
        {
            ExecuteSaveQueries();
            BaseDatabaseCalls.ExecuteQueries(CleanUpQueries);
        }

        /// <summary>
        /// All updates share one connection. Each update has its own try block, so a failing update
        /// is recorded and the loop continues with the next one. Entries with empty SQL are
        /// skipped.
        /// </summary>
        private void ExecuteSaveQueries()
        {
            using (CairsSqlServerDB db = new CairsSqlServerDB())
            {
                foreach (QueryInfo query in UpdateQueries)
                {
                    if (string.IsNullOrEmpty(query.Query.SQL))
                    {
                        continue;
                    }
                    try
                    {
                        int result = db.Execute(query.Query);
                        // The cleanup delete is queued only after Execute returns, so the pending
                        // row of a failed update stays in place with its error.
                        CreateCleanUpQuery(query.Change);
                    }
                    catch (Exception ex)
                    {
                        // Setting CellError in memory makes AddDataChangeRecords skip this change.
                        // AddCellError stores the same message on the pending row.
                        query.Change.CellError = ex.Message;
                        AddCellError(query.Change,ex.Message);
                    }
                }
            }
        }

        private void AddCellError(RecordChange change, string error)
        {
            // The error is written to every pending row for this record and field, whatever bulk
            // edit the row belongs to.
            Sql query2 = Sql.Builder.Append("UPDATE SystemPendingEdit SET CellError = @0 WHERE SystemRecordReferenceGUID = @1 AND FieldName = @2",error,change.SystemRecordReferenceGUID,change.FieldName);
            BaseDatabaseCalls.ExecuteSimpleQuery(query2);
        }
        
        private void CreateCleanUpQuery(RecordChange change)
        {
            if (change.SystemBulkEditGUID != Guid.Empty)
            {
                // For a bulk edit, each delete removes only the pending row of that bulk edit for
                // this record and field, so failed or unsaved edits of the same bulk edit stay.
                CleanUpQueries.Add(Sql.Builder.Append(" DELETE FROM SystemPendingEdit WHERE SystemBulkEditGUID = @0 AND SystemRecordReferenceGUID = @1 AND FieldName = @2 ", change.SystemBulkEditGUID, change.SystemRecordReferenceGUID, change.FieldName));
            }
            else
            {
                // Without a bulk edit, the delete removes every pending row for this record and
                // field, with no filter on user.
                CleanUpQueries.Add(Sql.Builder.Append(" DELETE FROM SystemPendingEdit WHERE SystemRecordReferenceGUID = @0 and FieldName = @1 ", change.SystemRecordReferenceGUID, change.FieldName));
            }

        }

        /// <summary>
        /// Writes history row by row with immediate inserts. The condition is true for every
        /// change, since a false result from Add means the GUID is already in the set. Each change
        /// therefore gets its own SystemDataChange row and, when it has a bulk edit, an association
        /// row.
        /// </summary>
        protected void AddDataChangeRecordsOld()
        {
            HashSet<Guid> refGuids = new HashSet<Guid>();
            foreach (RecordChange change in RecordChanges)
            {
                BaseRecord.AddFieldCaptions(change.SchemaKey, _Fields);
                if (refGuids.Add(change.SystemRecordReferenceGUID) || refGuids.Contains(change.SystemRecordReferenceGUID))
                {
                    Guid systemChangeGuid = InsertDataChangeRecord(change.SystemRecordReferenceGUID);
                    InsertBulkEditAssocRecord(change.SystemBulkEditGUID, systemChangeGuid);
                }
                // The detail is linked to DataChangeRecord, which InsertDataChangeRecord set just
                // before.
                SystemDataChangeDetail.DTOBasic changeDetailRecord = CreateChangeDetailRecord(change, DataChangeRecord.GUID);
                CommonTableQuery<SystemDataChangeDetail.DTOBasic>.Insert(changeDetailRecord);
                RecordMove.AddChangeDetailForSyncField(change.SystemRecordReferenceGUID.ToString(), change.SchemaKey, changeDetailRecord.SystemDataChangeGUID, change.FieldName);
                // Reloads all details of the current data change from the database, fills in
                // missing display values, and passes them to the audit log.
                List<SystemDataChangeDetail.DTOBasic> details = UpdateDetailRecords(change.SchemaKey);
                RecordLibrary.LogSuccessAuditWithDetails(UserPriv, change.SchemaKey, ".UPDATE", details);
            }
        }
        
        /// <summary>
        /// Builds history only in memory while looping over the changes; changes that failed to
        /// save are skipped. Each surviving change produces one SystemDataChange row and one detail
        /// row, an association row only when it came from a bulk edit, and a sync query only when
        /// that query has SQL. Example: two successful edits, one of them from a bulk edit, give 2
        /// data change rows, 1 association row and 2 detail rows.
        /// </summary>
        protected void AddDataChangeRecords()
        {
            foreach (RecordChange change in RecordChanges)
            {
                if (!string.IsNullOrEmpty(change.CellError))
                {
                    continue;
                }
                BaseRecord.AddFieldCaptions(change.SchemaKey, _Fields);
                DTOBasic dataChange = CreateDataChangeRecord(change.SystemRecordReferenceGUID);
                _DataChanges.Add(dataChange);
                Guid systemChangeGuid = dataChange.GUID;
                if (change.SystemBulkEditGUID != Guid.Empty)
                {
                    _BulkEditDataChangeAssocRecords.Add(CreateBulkEditAssocRecord(change.SystemBulkEditGUID, systemChangeGuid));
                }
                SystemDataChangeDetail.DTOBasic changeDetailRecord = CreateChangeDetailRecord(change, dataChange.GUID);
                _DataChangeDetailRecords.Add(changeDetailRecord);
                // The detail's SystemDataChangeGUID equals dataChange.GUID, so the sync query
                // points at the data change row inserted by the bulk copy below.
                Sql syncquery = RecordMove.GetChangeDetailForSyncFieldQuery(change.SystemRecordReferenceGUID.ToString(), change.SchemaKey, changeDetailRecord.SystemDataChangeGUID, change.FieldName);
                if (!string.IsNullOrEmpty(syncquery.SQL))
                {
                    _SyncQueries.Add(syncquery);
                }
                // Display values are filled before the audit call, so the log receives the
                // translated text.
                UpdateDetailRecord(changeDetailRecord, change.SchemaKey);
                RecordLibrary.LogSuccessAuditWithDetails(UserPriv, change.SchemaKey, ".UPDATE", changeDetailRecord);
                
            }
            // Parent data change rows are copied before association and detail rows, and the sync
            // queries run last, after the rows they reference exist.
            BaseDatabaseCalls.BulkCopyInsert(_DataChanges,"SystemDataChange");
            BaseDatabaseCalls.BulkCopyInsert(_BulkEditDataChangeAssocRecords, "BulkEditDataChangeAssoc");
            BaseDatabaseCalls.BulkCopyInsert(_DataChangeDetailRecords, "SystemDataChangeDetail");
            BaseDatabaseCalls.ExecuteQueries(_SyncQueries);
        }

        /// <summary>
        /// Only detail rows that lack a display value or an original value are changed, and only
        /// when their field has a TranslationKey. In that case the missing text is looked up from
        /// the raw value and the row is updated in the database. The returned list contains all
        /// details, including the ones left unchanged.
        /// </summary>
        private List<SystemDataChangeDetail.DTOBasic> UpdateDetailRecords(string schemaKey)
        {
            List<SystemDataChangeDetail.DTOBasic> details = CommonQuery<SystemDataChangeDetail.DTOBasic>.List(DataChangeRecord.GUID, "SystemDataChangeGUID");
            foreach (SystemDataChangeDetail.DTOBasic detail in details)
            {
                if (string.IsNullOrEmpty(detail.Value) || string.IsNullOrEmpty(detail.OriginalValueBeforeUpdate))
                {
                    FieldDefinition fieldDefinition = BaseRecord.GetFieldInfo(detail.FieldName, schemaKey, _Fields);
                    if (string.IsNullOrEmpty(fieldDefinition.TranslationKey))
                    {
                        continue;
                    }
                    if (string.IsNullOrEmpty(detail.Value))
                    {
                        detail.Value = FilterRelatedChange.GetNewKeyValueFromTable(detail.RawValue, fieldDefinition);
                    }
                    if (string.IsNullOrEmpty(detail.OriginalValueBeforeUpdate))
                    {
                        detail.OriginalValueBeforeUpdate = FilterRelatedChange.GetNewKeyValueFromTable(detail.OriginalRawValueBeforeUpdate, fieldDefinition);
                    }
                    CommonTableQuery<SystemDataChangeDetail.DTOBasic>.Update(detail);
                }
            }
            return details;
        }

        /// <summary>
        /// In-memory counterpart of UpdateDetailRecords. It fills the same missing values but
        /// writes nothing, because the detail is inserted later by the bulk copy.
        /// </summary>
        private void UpdateDetailRecord(SystemDataChangeDetail.DTOBasic detail, string schemaKey)
        {
            if(string.IsNullOrEmpty(detail.Value) || string.IsNullOrEmpty(detail.OriginalValueBeforeUpdate))
            { 
                FieldDefinition fieldDefinition = BaseRecord.GetFieldInfo(detail.FieldName, schemaKey, _Fields);
                if (string.IsNullOrEmpty(fieldDefinition.TranslationKey))
                {
                    return;
                }
                if (string.IsNullOrEmpty(detail.Value))
                {
                    detail.Value = FilterRelatedChange.GetNewKeyValueFromTable(detail.RawValue, fieldDefinition);
                }
                if (string.IsNullOrEmpty(detail.OriginalValueBeforeUpdate))
                {
                    detail.OriginalValueBeforeUpdate = FilterRelatedChange.GetNewKeyValueFromTable(detail.OriginalRawValueBeforeUpdate, fieldDefinition);
                }
            }
        }

        /// <summary>
        /// Inserts immediately, and does nothing when no bulk edit GUID is given.
        /// </summary>
        private void InsertBulkEditAssocRecord(Guid bulkdEditGuid, Guid dataChangeGuid)
        {
            if (bulkdEditGuid != Guid.Empty)
            {
                Unique.Lib.Model.Display.BulkEditDataChangeAssoc bulkEditDataChangeAssoc = new Unique.Lib.Model.Display.BulkEditDataChangeAssoc();
                bulkEditDataChangeAssoc.SystemBulkEditGUID = bulkdEditGuid;
                bulkEditDataChangeAssoc.SystemDataChangeGUID = dataChangeGuid;
                bulkEditDataChangeAssoc.Insert();
            }
        }

        /// <summary>
        /// Performs no check for an empty GUID; AddDataChangeRecords calls it only for bulk edits.
        /// </summary>
        private BulkEditDataChangeAssoc.DTOBasic CreateBulkEditAssocRecord(Guid bulkdEditGuid, Guid dataChangeGuid)
        {
            var record = new BulkEditDataChangeAssoc.DTOBasic()
            {
                SystemBulkEditGUID = bulkdEditGuid,
                SystemDataChangeGUID = dataChangeGuid
            };
            
            return record;
        }

        /// <summary>
        /// The display texts come from the decoded values, and the GUID columns come from the keys
        /// through GuidRegex.TryCastStringToGuid. BaseRecord.UpdateChangeValues may then adjust the
        /// detail using the field information.
        /// </summary>
        protected SystemDataChangeDetail.DTOBasic CreateChangeDetailRecord(RecordChange change, Guid dataChangeGuid)
        { 
            var detail = new SystemDataChangeDetail.DTOBasic()
            {
                GUID = Guid.NewGuid(),
                SystemDataChangeGUID = dataChangeGuid,
                FieldName = change.FieldName,
                Value = change.Values.NewValue,
                OriginalValueBeforeUpdate = change.Values.OldValue,
                NewGUID = GuidRegex.TryCastStringToGuid(change.Values.NewKey),
                OldGUID = GuidRegex.TryCastStringToGuid(change.Values.OldKey)
            };
            BaseRecord.UpdateChangeValues(change, detail, _Fields);
            return detail;
        }

        protected string GetPendingChangeQuery()
        {
            string sql = @"SELECT RootGUID,SystemRecordReferenceGUID,
                    SchemaKey,FieldName,JSONData,
                    SystemPendingEdit.UserGUID,SystemPendingEdit.SystemBulkEditGUID,
                    SystemPendingEdit.CellError
                FROM SystemPendingEdit 
                JOIN SystemRecordReference ON SystemRecordReferenceGUID = SystemRecordReference.GUID 
                WHERE SystemPendingEdit.UserGUID = @0";
            return sql;
        }
    }

    /// <summary>
    /// Saves the pending edits of one root record. SetRequestProps must run before
    /// GetRecordChanges, because the fetch filters on RootGUID.
    /// </summary>
    public class SaveRecord : SaveBase
    {
        private MetaChange _SaveRequest { get; set; }

        public SaveRecord(MetaChange saveRequest, UserPrivileges userPriv) : base(userPriv)
        {
            _SaveRequest = saveRequest;
        }

        public void SaveRecordChanges()
        {
            SetRequestProps();
            GetRecordChanges();
            UpdateMethods();
        }

        private void SetRequestProps()
        {
            // When RootGUID is missing or empty, it is resolved from RecordKey, and RecordGUID and
            // RootGUID both receive the same value.
            if (!_SaveRequest.RootGUID.HasValue || _SaveRequest.RootGUID.HasValue && _SaveRequest.RootGUID == Guid.Empty)
            {
                _SaveRequest.RecordGUID = RecordLibrary.RecordGuidFromLookupID(_SaveRequest.RecordKey);
                _SaveRequest.RootGUID = _SaveRequest.RecordGUID.Value;
            }
        }

        private void GetRecordChanges()
        {
            string sql = GetPendingChangeQuery();
            // Restricts the base query to the requested root record as parameter @1.
            sql += " AND RootGUID = @1";
            RecordChanges = CairsSqlServerDB.Record<RecordChange>.Fetch(sql, UserPriv.UserGUID, _SaveRequest.RootGUID);
        }
    }

    /// <summary>
    /// Saves every pending edit of the user, across all records.
    /// </summary>
    public class SaveForExistingRecords : SaveBase
    {
        public SaveForExistingRecords(UserPrivileges privs) : base(privs)
        {

        }

        public void SaveRecordChanges()
        {
            GetAllPendingChanges();
            UpdateMethods();
        }

        private void GetAllPendingChanges()
        {
            string sql = GetPendingChangeQuery();
            RecordChanges = CairsSqlServerDB.Record<RecordChange>.Fetch(sql, UserPriv.UserGUID);
        }

        /// <summary>
        /// Needs RecordChanges loaded by SaveRecordChanges; before that the list is null and Any
        /// throws. Changes whose schema the user may not update are skipped, and the other changes
        /// still run their rules. All missing permissions are reported together after the loop.
        /// Only CreateBillingRecords rules that name an association table are acted on.
        /// </summary>
        public void RunDataRules()
        {
            if (RecordChanges.Any())
            {
                string missingPermissionString = string.Empty;
                foreach (RecordChange change in RecordChanges)
                {
                    if (!RecordLibrary.UserHasPermissionToPerformAction(UserPriv, change.SchemaKey, ".UPDATE"))
                    {
                        // A schema key is appended once per change, so two denied changes on
                        // schema "A" give " A.UPDATE,  A.UPDATE, ".
                        missingPermissionString += " " + change.SchemaKey + ".UPDATE" + ", ";
                        continue;
                    }
                    Meta.BaseRule.RuleSet ruleSet = Meta.BaseRule.RuleLoader.LoadSchemaRules(change.SchemaKey);
                    foreach (Meta.BaseRule.RuleDefinition rule in ruleSet.Rules)
                    {
                        if (rule.RuleKey.Equals("CreateBillingRecords"))
                        {
                            Meta.BaseRule.CreateBillingRecordsRuleHelper helper = new BaseRule.CreateBillingRecordsRuleHelper(rule);
                            if (string.IsNullOrEmpty(helper.AssociationTable))
                            {
                                continue;
                            }
                            UpdateItemNumberOrNameFromDataRule updateItemNum = new UpdateItemNumberOrNameFromDataRule(helper, change);
                            updateItemNum.UpdateItemNumberOrName();
                        }
                    }


                }
                if (!string.IsNullOrEmpty(missingPermissionString))
                {
                    RecordLibrary.ThrowMissingPermissionMessage(missingPermissionString);
                }
                    
            }
        }
        
        /// <summary>
        /// Rules are loaded only for the first change's schema key, and that rule set and schema
        /// key are applied together with the whole list of changes.
        /// </summary>
        public void UpdateFromFieldFillDataRules()
        {
            if (RecordChanges.Any())
            {
                Meta.BaseRule.RuleSet ruleSet = Meta.BaseRule.RuleLoader.LoadSchemaRules(RecordChanges[0].SchemaKey);
                if (ruleSet.Rules.Any())
                {
                    UpdateRecordFromDataRule updateSchemaRecords = new UpdateRecordFromDataRule(ruleSet, RecordChanges, RecordChanges[0].SchemaKey);
                    updateSchemaRecords.UpdateRecordFromFieldFillDataRules();
                }
            }
        }
    }

    /// <summary>
    /// One pending edit as read by GetPendingChangeQuery. Values is filled later from JSONData by
    /// GetChangeValuesFromJsonData.
    /// </summary>
    public class RecordChange : CairsDBRecord<RecordChange>
    {
        [Column]
        public Guid RootGUID { get; set; }
        [Column]
        public Guid SystemRecordReferenceGUID { get; set; }
        [Column]
        public string SchemaKey { get; set; }
        [Column]
        public string FieldName { get; set; }
        [Column]
        public string JSONData { get; set; }
        [Column]
        public Guid UserGUID { get; set; }
        [Column]
        public Guid SystemBulkEditGUID { get; set; }
        public PendingChangeValues Values { get; set; }
        public string CellError { get; set; }
        
        /// <summary>
        /// When neither key is present, both keys take their display values; for example
        /// {"NewValue":"5","OldValue":"3"} yields NewKey "5" and OldKey "3". When only NewKey is
        /// empty, NewKey takes NewValue and OldKey is kept as stored.
        /// </summary>
        public void GetChangeValuesFromJsonData()
        {
            Values = Newtonsoft.Json.JsonConvert.DeserializeObject<PendingChangeValues>(JSONData);
            if (string.IsNullOrEmpty(Values.NewKey) && string.IsNullOrEmpty(Values.OldKey))
            {
                Values.NewKey = Values.NewValue;
                Values.OldKey = Values.OldValue;
            }
            else if (string.IsNullOrEmpty(Values.NewKey) && !GuidRegex.StringIsAGuid(Values.NewKey))
            {
                Values.NewKey = Values.NewValue;
            }
        }
    }

    /// <summary>
    /// Pairs an UPDATE with the edit it came from, so a failure can be recorded against that edit
    /// and a success can queue its cleanup.
    /// </summary>
    public class QueryInfo
    {
        public Sql Query { get; set; }
        public RecordChange Change { get; set; }

        public QueryInfo(Sql query, RecordChange change)
        {
            Query = query;
            Change = change;
        }
    }
}
