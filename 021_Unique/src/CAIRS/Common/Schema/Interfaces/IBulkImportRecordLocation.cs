/*
 * Adds building GUID, floor, room and jack string members to the billable and base record
 * contracts, each taking an includeTableName flag.
 */
namespace Unique.CAIRS.Common.Schema.Interfaces
{
    public interface IBulkImportRecordLocation : IBulkImportRecordBillable, IBulkImportRecordBase
    {
        string FnBuildingGUID(bool includeTableName = false);

        string FnFloor(bool includeTableName = false);

        string FnRoom(bool includeTableName = false);

        string FnJack(bool includeTableName = false);
    }
}
