/*
 * Turns the edits staged under one bulk edit back into MetaChange objects. A single query joins
 * each SystemPendingEdit row to its SystemRecordReference to get the table, and reads the rows
 * into BulkPendingRow. Each row's JSONData, the PendingChangeValues that
 * RecordLibrary.SavePendingChange serializes, is then unpacked into the change's old and new
 * values.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using Newtonsoft.Json;
using Unique.Lib.NPoco;
using Unique.Utilities;

namespace Unique.Meta.SystemLibrary
{
    /// <summary>
    /// Reads the edits staged under a bulk edit (SystemBulkEdit).
    /// </summary>
    public static class BulkEditRecord
    {
        /// <summary>
        /// The pending edits tied to the bulk edit bulkEditGuid (SystemPendingEdit.SystemBulkEditGUID),
        /// oldest first, each with its record, table, root, user and the values of its JSONData.
        /// </summary>
        public static List<MetaChange> GetBulkPendingChanges(Guid bulkEditGuid)
        {
            // The inner join drops any edit whose SystemRecordReference row is missing.
            // SavePendingChange deletes and reinserts a field's edit, so a re-staged field sorts
            // by its latest staging time.
            Sql query = Sql.Builder.Append(@"SELECT SystemPendingEdit.SystemRecordReferenceGUID, SystemPendingEdit.RootGUID, SystemPendingEdit.UserGUID,
                    SystemRecordReference.SchemaKey, SystemPendingEdit.FieldName, SystemPendingEdit.JSONData
                FROM SystemPendingEdit
                JOIN SystemRecordReference ON SystemPendingEdit.SystemRecordReferenceGUID = SystemRecordReference.GUID
                WHERE SystemPendingEdit.SystemBulkEditGUID = @0
                ORDER BY SystemPendingEdit.LastModifiedDateTime", bulkEditGuid);
            return DatabaseCalls.GenericFetch<BulkPendingRow>(query, false).Select(row =>
            {
                // Null or empty JSONData yields default values instead of a deserialization
                // failure, so such a change carries no old or new values.
                PendingChangeValues values = string.IsNullOrEmpty(row.JSONData) ? new PendingChangeValues() : JsonConvert.DeserializeObject<PendingChangeValues>(row.JSONData);
                return new MetaChange()
                {
                    RecordGUID = row.SystemRecordReferenceGUID,
                    RootGUID = row.RootGUID,
                    UserGUID = row.UserGUID,
                    RecordType = row.SchemaKey,
                    FieldName = row.FieldName,
                    NewValue = values.NewValue,
                    NewRawValue = values.NewKey,
                    OldValue = values.OldValue,
                    OldRawValue = values.OldKey
                };
            }).ToList();
        }

        /// <summary>
        /// One row of GetBulkPendingChanges' query.
        /// </summary>
        public class BulkPendingRow
        {
            public Guid SystemRecordReferenceGUID { get; set; }
            /// <summary>
            /// Nullable, so a row without a root maps to a MetaChange whose RootGUID is null.
            /// </summary>
            public Guid? RootGUID { get; set; }
            public Guid UserGUID { get; set; }
            public string SchemaKey { get; set; }
            public string FieldName { get; set; }
            public string JSONData { get; set; }
        }
    }
}
