using System;
using System.Collections.Generic;
using System.Linq;
using Unique.Framework.Security.Model;
using Unique.Lib.NPoco;
using Unique.Utilities;

namespace Unique.Meta.SystemLibrary
{
    public static partial class RecordLibrary
    {
        /// <summary>
        /// Stages the edit as SavePendingChange(change, userPrivs) does and, when bulkEditGuid is a
        /// GUID, ties the staged row to that SystemBulkEdit record (SystemPendingEdit.SystemBulkEditGUID);
        /// an empty bulkEditGuid stages a single edit. A change of a table whose UPDATE right the
        /// user lacks is not staged: it comes back in UndoCells.
        /// </summary>
        public static FilterChanges SavePendingChange(MetaChange change, UserPrivileges userPrivs, string bulkEditGuid)
        {
            var result = new FilterChanges();
            if (!UserHasPermissionToPerformAction(userPrivs, change.RecordType, ".UPDATE"))
            {
                result.UndoCells.Add(change);
                return result;
            }
            SavePendingChange(change, userPrivs);
            if (GuidRegex.StringIsAGuid(bulkEditGuid))
            {
                DatabaseCalls.ExecuteQueries(new List<Sql>
                {
                    Sql.Builder.Append("UPDATE SystemPendingEdit SET SystemBulkEditGUID = @0 WHERE UserGUID = @1 AND SystemRecordReferenceGUID = @2 AND FieldName = @3",
                        Guid.Parse(bulkEditGuid), userPrivs.UserGUID, change.RecordGUID.Value, change.FieldName)
                });
            }
            result.NewChanges.Add(change);
            return result;
        }

        /// <summary>
        /// Stages one change of the bulk edit bulkEditGuid (the GUID of its SystemBulkEdit row, which
        /// must exist before its changes are staged); throws when bulkEditGuid is no GUID.
        /// </summary>
        public static FilterChanges SavePendingChangeForBulk(MetaChange change, UserPrivileges userPrivs, string bulkEditGuid)
        {
            if (!GuidRegex.StringIsAGuid(bulkEditGuid))
            {
                throw new UniqueException("A bulk change needs the GUID of its bulk edit, not '" + bulkEditGuid + "'.");
            }
            return SavePendingChange(change, userPrivs, bulkEditGuid);
        }
    

        /// <summary>
        /// Records that the user was refused the action (".UPDATE", ...) on the table schemaKey,
        /// when the record changed is of that table itself.
        /// </summary>
        public static void LogFailureAudit(UserPrivileges userPrivs, string schemaKey, string action)
        {
            LogFailureAudit(userPrivs, schemaKey, schemaKey, action);
        }

        /// <summary>
        /// Records, as a SuccessAudit entry of the service log, that the user set the Enabled value
        /// of the listed action rows of the table schemaKey (one entry naming each action and its
        /// new value).
        /// </summary>
        public static void LogSuccessAuditProfileActions(UserPrivileges userPrivs, string schemaKey, List<Unique.Meta.Custom.Profile_Main.ActionPack> actionPacks)
        {
            string actions = string.Join(", ", actionPacks.Select(pack => pack.Action + " = " + pack.NewValue));
            Unique.Framework.Logging.StandardActions.LogServiceMessage(
                userPrivs.UserName + " changed " + actionPacks.Count + " " + schemaKey + " record(s): " + actions + ".",
                schemaKey + ".UPDATE", System.Diagnostics.EventLogEntryType.SuccessAudit);
        }

        /// <summary>
        /// Saves every edit the user has staged (SaveRecord for each root the user's pending edits
        /// are staged under).
        /// </summary>
        public static void CommitPendingRecordEdits(UserPrivileges userPrivs)
        {
            List<Guid> roots = DatabaseCalls.GenericFetch<Guid>(Sql.Builder.Append(
                "SELECT DISTINCT RootGUID FROM SystemPendingEdit WHERE UserGUID = @0 AND RootGUID IS NOT NULL", userPrivs.UserGUID), false);
            SaveRecord(roots.Select(root => new MetaChange { RecordGUID = root, RootGUID = root }).ToList(), userPrivs);
        }

        /// <summary>
        /// The GUID of the record whose SystemRecordReference carries the lookup key ("Type-encodedId",
        /// as MetaChange.RecordKey gives it); throws when no record has it.
        /// </summary>
        public static Guid RecordGuidFromLookupID(string lookupKey)
        {
            Guid? recordGuid = DatabaseCalls.GenericFetchFirst<Guid?>(Sql.Builder.Append(
                "SELECT GUID FROM SystemRecordReference WHERE LookupKey = @0", lookupKey), false);
            if (!recordGuid.HasValue)
            {
                throw new UniqueException("No record has the key " + lookupKey + ".");
            }
            return recordGuid.Value;
        }
    }
}
