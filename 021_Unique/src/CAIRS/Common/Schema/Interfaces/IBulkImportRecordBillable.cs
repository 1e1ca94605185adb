namespace Unique.CAIRS.Common.Schema.Interfaces
{
    /// <summary>
    /// A bulk import record that is billed: it carries the base record columns too.
    /// </summary>
    public interface IBulkImportRecordBillable : IBulkImportRecordBase
    {
    }
}
