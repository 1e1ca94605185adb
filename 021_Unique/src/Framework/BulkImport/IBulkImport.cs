/*
 * Builders for bulk records. The sync variant also sets the sync change status and is told whether
 * the run was cancelled.
 */
namespace Unique.Framework.BulkImport
{
    public interface IBulkRecordBuilder
    {
        void BuildRecords();
    }

    public interface IBulkSyncRecordBuilder : IBulkRecordBuilder
    {
        void UpdateSyncChangeStatus(bool isCancelled);
    }
}
