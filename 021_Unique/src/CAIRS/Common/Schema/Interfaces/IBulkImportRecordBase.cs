namespace Unique.CAIRS.Common.Schema.Interfaces
{
    /// <summary>
    /// The column names every bulk import record table has: its project, its import status and the
    /// notes the import writes about the record.
    /// </summary>
    public interface IBulkImportRecordBase
    {
        string FnBulkImportProjectGUID(bool includeTableName = false);

        string FnImportStatus(bool includeTableName = false);

        string FnImportProcessNotes(bool includeTableName = false);
    }
}
