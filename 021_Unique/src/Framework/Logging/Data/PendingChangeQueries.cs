using System;
using System.Collections.Generic;
using Unique.DTO.Table.SystemDataChange;
using Unique.Lib.NPoco;
using Unique.Utilities;
using RecordReference = Unique.DTO.Table.SystemRecordReference.DTOBasic;

namespace Unique.DTO.Table.SystemDataChangeLineage
{
    // Named by a using of PendingChangesLoader; the lineage of pending changes is read through
    // SystemDataChangeDetail's OldGUID/NewGUID links (QueryRecordReferenceByChangeDetail,
    // QueryPendingLinkedRecords), so nothing is declared here.
}

namespace Unique.Framework.Logging.Data
{
    /// <summary>
    /// The schema names PendingChangesLoader builds its searches with.
    /// </summary>
    public class PendingChangeSchema
    {
        public Unique.DTO.Table.SystemDataChange.SchemaName DataChange = new Unique.DTO.Table.SystemDataChange.SchemaName();
        public Unique.DTO.Table.SystemDataChangeDetail.SchemaName Detail = new Unique.DTO.Table.SystemDataChangeDetail.SchemaName();
        public Unique.DTO.Table.UserLookup.SchemaName UserLookup = new Unique.DTO.Table.UserLookup.SchemaName();
    }

    /// <summary>
    /// The records a record's own changes point at: the SystemRecordReference rows named by the
    /// OldGUID or NewGUID of the details of the changes made to the record (its metadata links to
    /// SystemRecordReference). The record itself is left out.
    /// </summary>
    public static class QueryRecordReferenceByChangeDetail
    {
        public static List<RecordReference> DoLoad(Guid recordGuid)
        {
            return DatabaseCalls.GenericFetch<RecordReference>(Sql.Builder.Append(
                @"SELECT SystemRecordReference.* FROM SystemRecordReference
                WHERE SystemRecordReference.GUID <> @0 AND EXISTS (
                    SELECT 1 FROM SystemDataChangeDetail
                    INNER JOIN SystemDataChange ON SystemDataChange.GUID = SystemDataChangeDetail.SystemDataChangeGUID
                    WHERE SystemDataChange.SystemRecordReferenceGUID = @0
                    AND (SystemDataChangeDetail.NewGUID = SystemRecordReference.GUID OR SystemDataChangeDetail.OldGUID = SystemRecordReference.GUID))",
                recordGuid), false);
        }
    }

    /// <summary>
    /// The records linked to a record by changes still open: the SystemRecordReference rows whose
    /// own changes (not yet synced or ignored) hold a detail whose OldGUID or NewGUID is the
    /// record, as a child's change names its parent. The record itself is left out.
    /// </summary>
    public static class QueryPendingLinkedRecords
    {
        public static List<RecordReference> DoLoad(Guid recordGuid)
        {
            return DatabaseCalls.GenericFetch<RecordReference>(Sql.Builder.Append(
                @"SELECT SystemRecordReference.* FROM SystemRecordReference
                WHERE SystemRecordReference.GUID <> @0 AND EXISTS (
                    SELECT 1 FROM SystemDataChange
                    INNER JOIN SystemDataChangeDetail ON SystemDataChangeDetail.SystemDataChangeGUID = SystemDataChange.GUID
                    WHERE SystemDataChange.SystemRecordReferenceGUID = SystemRecordReference.GUID
                    AND SystemDataChange.ChangeStatus <> @1 AND SystemDataChange.ChangeStatus <> @2
                    AND (SystemDataChangeDetail.NewGUID = @0 OR SystemDataChangeDetail.OldGUID = @0))",
                recordGuid, (byte)ChangeStatus.Updated_In_Sync, (byte)ChangeStatus.Ignored), false);
        }
    }
}
