/*
 * Extends the location contract with template, directory number, button number and configured set
 * members; IDTOBulkImportPhone has same-named properties.
 */
namespace Unique.CAIRS.Common.Schema.Interfaces
{
    public interface IBulkImportRecordStandardSet : IBulkImportRecordLocation, IBulkImportRecordBillable, IBulkImportRecordBase
    {
        string FnStandardSetTemplateGUID(bool includeTableName = false);

        string FnStandardDirectoryNumber(bool includeTableName = false);

        string FnButtonNumber(bool includeTableName = false);

        string FnConfiguredSetGUID(bool includeTableName = false);
    }
}
