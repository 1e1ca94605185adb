/*
 * TableOrViewName and BillableItemType take no arguments, while BilledAssignmentJoinField and
 * FnRecordGUID take an includeTableName flag defaulting to false.
 */
namespace Unique.CAIRS.Common.Schema.Interfaces
{
    public interface IRecordBilledAssignmentSchemaName
    {
        string TableOrViewName();

        Unique.DTO.Table.BilledAssignment.ItemType BillableItemType();

        string BilledAssignmentJoinField(bool includeTableName = false);

        string FnRecordGUID(bool includeTableName = false);
    }
}
