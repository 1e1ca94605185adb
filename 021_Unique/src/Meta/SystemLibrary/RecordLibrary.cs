using System;
using System.Collections.Generic;
using System.Linq;
using Newtonsoft.Json;
using Newtonsoft.Json.Linq;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.DTO.Table.SystemDataChange;
using DeleteStatus = Unique.DTO.Table.DeleteRef.DeleteStatus;
using Unique.Framework.Security.Model;
using Unique.Lib.Model.Display;
using Unique.Lib.NPoco;
using Unique.Meta.Cache;
using Unique.Meta.DBSchema;
using Unique.Utilities;
using PendingNew = Unique.DTO.Table.SystemPendingNew.DTOBasic;
using NewRecordRef = Unique.DTO.Table.SystemNewRecordReference.DTOBasic;

namespace Unique.Meta.SystemLibrary
{
    /// <summary>
    /// Stages and saves user changes of records: the fields of a record being created wait in
    /// SystemPendingNew under their SystemNewRecordReference, the edits of an existing record in
    /// SystemPendingEdit under the record's SystemRecordReference (whose GUID is the record's
    /// GUID). A new record's save writes the record and its history (SystemDataChange with one
    /// SystemDataChangeDetail per field) and removes what it saved from the pending tables, all in
    /// one transaction; the edits of an existing record are saved by the record system
    /// (RecordSystem.SaveRecord). The rights checked are those of the table's action classes (see
    /// UserHasPermissionToPerformAction).
    /// </summary>
    public static partial class RecordLibrary
    {
        /// <summary>
        /// Whether the user may run the action (".INSERT", ".UPDATE", ...) on the table: the right
        /// of any action class its schema belongs to (Profile_Main: "Profiles.INSERT" or
        /// "Users.INSERT"), or of the table itself ("Site.INSERT") when the schema names none.
        /// </summary>
        public static bool UserHasPermissionToPerformAction(UserPrivileges userPrivs, string schemaKey, string action)
        {
            RootDefinition schema = MetadataCache.Instance.FetchSchemaFromCache(schemaKey);
            if (schema != null && schema.ActionClass != null && schema.ActionClass.Count > 0)
            {
                return schema.ActionClass.Any(actionClass => userPrivs.IsActionAllowed(actionClass + action));
            }
            return userPrivs.IsActionAllowed(schemaKey + action);
        }

        /// <summary>
        /// Refuses the change; missingPermissions lists the action keys lacking, each followed by
        /// ", " (" Site.UPDATE, ").
        /// </summary>
        public static void ThrowMissingPermissionMessage(string missingPermissions)
        {
            throw new UniqueException("You do not have permission to perform this change. Missing: " + missingPermissions.Trim().TrimEnd(',').Trim() + ".");
        }

        /// <summary>
        /// Records that the user was refused the action (".DELETE", ...) on the table schemaKey
        /// while changing a recordType record: a FailureAudit entry of the service log.
        /// </summary>
        public static void LogFailureAudit(UserPrivileges userPrivs, string recordType, string schemaKey, string action)
        {
            Unique.Framework.Logging.StandardActions.LogServiceMessage(
                userPrivs.UserName + " lacks the right " + schemaKey + action + " needed to change the " + recordType + " record.",
                schemaKey + action, System.Diagnostics.EventLogEntryType.FailureAudit);
        }

        /// <summary>
        /// Stages one field of a record being created: change.RecordGUID is the
        /// SystemNewRecordReference GUID, change.RecordType the table. A value staged earlier for
        /// the field is replaced. Nothing is checked here; SaveNewRecord checks the INSERT right.
        /// </summary>
        public static void ManageNewRecordChange(MetaChange change, UserPrivileges userPrivs)
        {
            Guid referenceGuid = change.RecordGUID.Value;
            Sql removePrevious = Sql.Builder.Append("DELETE FROM SystemPendingNew WHERE SystemNewRecordReferenceGUID = @0 AND SchemaKey = @1 AND FieldName = @2",
                referenceGuid, change.RecordType, change.FieldName);
            Sql insert = Sql.Builder.Append(@"INSERT INTO SystemPendingNew (GUID, SystemNewRecordReferenceGUID, SchemaKey, FieldName, Value, Raw_Value, LastModifiedDateTime)
                VALUES (@0, @1, @2, @3, @4, @5, @6)",
                Guid.NewGuid(), referenceGuid, change.RecordType, change.FieldName, change.NewValue, change.NewRawValue, DateTime.Now);
            DatabaseCalls.ExecuteQueries(new List<Sql> { removePrevious, insert });
        }

        /// <summary>
        /// Creates the record staged under the SystemNewRecordReference newRecordReferenceGuid: one
        /// INSERT per table staged there (normally one), from the raw values (the shown value where
        /// a field has no raw one). The record's GUID is its staged GUID field, else the reference
        /// GUID. Throws, saving nothing, when the user lacks the table's INSERT right, a staged
        /// field carries a cell error, or nothing is staged. Staged rows of child records
        /// (SystemNewRecordReference.ParentGUID) stay staged.
        /// </summary>
        public static void SaveNewRecord(string newRecordReferenceGuid, UserPrivileges userPrivs)
        {
            Guid referenceGuid = Guid.Parse(newRecordReferenceGuid);
            NewRecordRef reference = CommonQuery<NewRecordRef>.TrySingle(referenceGuid);
            List<PendingNew> fields = CommonQuery<PendingNew>.List(referenceGuid, "SystemNewRecordReferenceGUID");
            if (reference == null || fields.Count == 0)
            {
                throw new UniqueException("The new record has no values to save.");
            }

            string missingPermissions = string.Empty;
            foreach (string schemaKey in fields.Select(f => f.SchemaKey).Distinct())
            {
                if (!UserHasPermissionToPerformAction(userPrivs, schemaKey, ".INSERT"))
                {
                    missingPermissions += " " + schemaKey + ".INSERT" + ", ";
                }
            }
            if (!string.IsNullOrEmpty(missingPermissions))
            {
                ThrowMissingPermissionMessage(missingPermissions);
            }
            PendingNew withError = fields.FirstOrDefault(f => !string.IsNullOrEmpty(f.CellError));
            if (withError != null)
            {
                throw new UniqueException(withError.FieldName + ": " + withError.CellError);
            }

            var queries = new List<Sql>();
            foreach (IGrouping<string, PendingNew> table in fields.GroupBy(f => f.SchemaKey))
            {
                PendingNew guidField = table.FirstOrDefault(f => string.Equals(f.FieldName, "GUID", StringComparison.OrdinalIgnoreCase));
                Guid recordGuid = guidField != null && GuidRegex.StringIsAGuid(StoredValue(guidField)) ? Guid.Parse(StoredValue(guidField)) : referenceGuid;

                List<PendingNew> columns = table.ToList();
                Sql insert = Sql.Builder.Append("INSERT INTO " + QuoteIdentifier(table.Key) + " (" + string.Join(", ", columns.Select(f => QuoteIdentifier(f.FieldName))) + ")");
                insert.Append("VALUES (" + string.Join(", ", columns.Select((f, i) => "@" + i)) + ")", columns.Select(f => (object)StoredValue(f)).ToArray());
                queries.Add(insert);

                queries.Add(AddRecordReferenceQuery(recordGuid, table.Key, recordGuid.ToString(), userPrivs));
                Guid dataChangeGuid = Guid.NewGuid();
                queries.Add(DataChangeQuery(dataChangeGuid, recordGuid, ChangeType.Add, userPrivs));
                foreach (PendingNew field in columns)
                {
                    queries.Add(DataChangeDetailQuery(dataChangeGuid, field.FieldName, field.Value, field.RawValue, null, null));
                }
            }
            queries.Add(Sql.Builder.Append("DELETE FROM SystemPendingNew WHERE SystemNewRecordReferenceGUID = @0", referenceGuid));
            queries.Add(Sql.Builder.Append("DELETE FROM SystemNewRecordReference WHERE GUID = @0", referenceGuid));
            DatabaseCalls.ExecuteQueries(queries);
        }

        /// <summary>
        /// Stages one field edit of an existing record (change.RecordGUID of the table
        /// change.RecordType, saved under change.RootGUID) for the user, replacing the user's
        /// earlier staged edit of the field. The record gets its SystemRecordReference row if it
        /// has none. Nothing is checked here.
        /// </summary>
        public static void SavePendingChange(MetaChange change, UserPrivileges userPrivs)
        {
            Guid recordGuid = change.RecordGUID.Value;
            var values = new PendingChangeValues()
            {
                NewKey = change.NewRawValue,
                NewValue = change.NewValue,
                OldKey = change.OldRawValue,
                OldValue = change.OldValue
            };
            Sql removePrevious = Sql.Builder.Append("DELETE FROM SystemPendingEdit WHERE UserGUID = @0 AND SystemRecordReferenceGUID = @1 AND FieldName = @2",
                userPrivs.UserGUID, recordGuid, change.FieldName);
            Sql insert = Sql.Builder.Append(@"INSERT INTO SystemPendingEdit (GUID, UserGUID, SystemRecordReferenceGUID, RootGUID, FieldName, LastModifiedDateTime, JSONData)
                VALUES (@0, @1, @2, @3, @4, @5, @6)",
                Guid.NewGuid(), userPrivs.UserGUID, recordGuid, change.RootGUID ?? recordGuid, change.FieldName, DateTime.Now, JsonConvert.SerializeObject(values));
            DatabaseCalls.ExecuteQueries(new List<Sql>
            {
                AddRecordReferenceQuery(recordGuid, change.RecordType, change.RecordKey ?? recordGuid.ToString(), userPrivs),
                removePrevious,
                insert
            });
        }

        /// <summary>
        /// Saves the user's staged edits under the root of each request: each request goes to the
        /// record system's save (RecordSystem.SaveRecord), which writes the edits, keeps a failed
        /// one staged with its error and logs the history.
        /// </summary>
        public static void SaveRecord(List<MetaChange> saveRequest, UserPrivileges userPrivs)
        {
            foreach (MetaChange request in saveRequest)
            {
                new Unique.Meta.RecordSystem.SaveRecord(request, userPrivs).SaveRecordChanges();
            }
        }

        /// <summary>
        /// Carries out the delete plan deleteRefGuid that RecordMoveDetails stored (the DeleteRef
        /// row and its DeleteRefItem rows, in the database the plan was made in): in one
        /// transaction, sets the field of each record to disconnect to null, then deletes each
        /// record to delete, the last added first (children before the records they point at),
        /// by the key field the plan names for its table. The records are not archived. The
        /// DeleteRef row ends Finished, or Error with the message when a statement fails (nothing
        /// is then changed). Throws when the user lacks the DELETE right of a table in the plan.
        /// </summary>
        public static void DeleteRecord(string deleteRefGuid, UserPrivileges userPrivs)
        {
            Guid refGuid = Guid.Parse(deleteRefGuid);
            using (CairsSqlServerDB db = new CairsSqlServerDB())
            {
                DeleteRef plan = db.SingleOrDefault<DeleteRef>("WHERE GUID = @0", refGuid);
                if (plan == null || string.IsNullOrEmpty(plan.DeleteData))
                {
                    throw new UniqueException("The delete plan " + deleteRefGuid + " was not found.");
                }
                Dictionary<string, string> keyFields = JObject.Parse(plan.DeleteData)["PrimaryKeyFields"].ToObject<Dictionary<string, string>>();
                List<DeleteRefItem> items = db.Fetch<DeleteRefItem>("WHERE DeleteRefGUID = @0 ORDER BY VersionStamp DESC", refGuid);
                if (items.Count == 0)
                {
                    throw new UniqueException("The delete plan " + deleteRefGuid + " holds no records.");
                }

                string recordType = items[items.Count - 1].TableName;
                string missingPermissions = string.Empty;
                foreach (string table in items.Select(i => i.TableName).Distinct())
                {
                    if (!UserHasPermissionToPerformAction(userPrivs, table, ".DELETE"))
                    {
                        missingPermissions += " " + table + ".DELETE" + ", ";
                        LogFailureAudit(userPrivs, recordType, table, ".DELETE");
                    }
                }
                if (!string.IsNullOrEmpty(missingPermissions))
                {
                    ThrowMissingPermissionMessage(missingPermissions);
                }

                db.BeginTransaction();
                try
                {
                    db.Execute("UPDATE DeleteRef SET DeleteStatus = @0, DeleteConfirmDate = @1 WHERE GUID = @2", (byte)DeleteStatus.InProgress, DateTime.Now, refGuid);
                    foreach (DeleteRefItem item in items.Where(i => i.Disconnect))
                    {
                        db.Execute("UPDATE " + QuoteIdentifier(item.TableName) + " SET " + QuoteIdentifier(item.FieldToDisconnect) + " = NULL WHERE " + QuoteIdentifier(PlanKeyField(keyFields, item.TableName)) + " = @0", item.RecordGUID);
                    }
                    foreach (DeleteRefItem item in items.Where(i => !i.Disconnect))
                    {
                        db.Execute("DELETE FROM " + QuoteIdentifier(item.TableName) + " WHERE " + QuoteIdentifier(PlanKeyField(keyFields, item.TableName)) + " = @0", item.RecordGUID);
                    }
                    db.Execute("UPDATE DeleteRef SET DeleteStatus = @0, DeleteFinishDate = @1 WHERE GUID = @2", (byte)DeleteStatus.Finished, DateTime.Now, refGuid);
                    db.CompleteTransaction();
                }
                catch (Exception ex)
                {
                    db.AbortTransaction();
                    db.Execute("UPDATE DeleteRef SET DeleteStatus = @0, Message = @1 WHERE GUID = @2", (byte)DeleteStatus.Error, ex.Message, refGuid);
                    throw new UniqueException("There was an issue Deleting this record. " + ex.Message);
                }
            }
        }

        private static string PlanKeyField(Dictionary<string, string> keyFields, string table)
        {
            string keyField;
            return keyFields != null && keyFields.TryGetValue(table, out keyField) ? keyField : "GUID";
        }

        private static string StoredValue(PendingNew field)
        {
            return string.IsNullOrEmpty(field.RawValue) ? field.Value : field.RawValue;
        }

        private static Sql AddRecordReferenceQuery(Guid recordGuid, string schemaKey, string lookupKey, UserPrivileges userPrivs)
        {
            return Sql.Builder.Append(@"IF NOT EXISTS (SELECT GUID FROM SystemRecordReference WHERE GUID = @0)
                INSERT INTO SystemRecordReference (GUID, UserGUID, SchemaKey, LookupKey, AddSource, CreateDateTime) VALUES (@0, @1, @2, @3, @4, @5)",
                recordGuid, userPrivs.UserGUID, schemaKey, lookupKey, (byte)ChangeSource.User, DateTime.Now);
        }

        private static Sql DataChangeQuery(Guid dataChangeGuid, Guid recordGuid, ChangeType changeType, UserPrivileges userPrivs)
        {
            return Sql.Builder.Append(@"INSERT INTO SystemDataChange (GUID, SystemRecordReferenceGUID, UserGUID, ActivityDateTime, ChangeType, ChangeSource, ChangeStatus)
                VALUES (@0, @1, @2, @3, @4, @5, @6)",
                dataChangeGuid, recordGuid, userPrivs.UserGUID, DateTime.Now, (byte)changeType, (byte)ChangeSource.User, (byte)ChangeStatus.Saved_Locally);
        }

        private static Sql DataChangeDetailQuery(Guid dataChangeGuid, string fieldName, string value, string rawValue, string oldValue, string oldRawValue)
        {
            return Sql.Builder.Append(@"INSERT INTO SystemDataChangeDetail (GUID, SystemDataChangeGUID, Field_Name, Value, Raw_Value, Original_Value_Before_Update, Original_Raw_Value_Before_Update, NewGUID, OldGUID)
                VALUES (@0, @1, @2, @3, @4, @5, @6, @7, @8)",
                Guid.NewGuid(), dataChangeGuid, fieldName, value, rawValue, oldValue, oldRawValue, GuidRegex.TryCastStringToGuid(rawValue), GuidRegex.TryCastStringToGuid(oldRawValue));
        }

        /// <summary>
        /// Wraps the name in brackets, doubling any closing bracket.
        /// </summary>
        private static string QuoteIdentifier(string name)
        {
            return "[" + (name ?? string.Empty).Replace("]", "]]") + "]";
        }

    }
}
