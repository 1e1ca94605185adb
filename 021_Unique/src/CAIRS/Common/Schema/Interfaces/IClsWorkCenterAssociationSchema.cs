/*
 * Three read-only strings: TableName, RecordGuidFieldName and WorkCenterGuidFieldName.
 */
namespace Unique.CAIRS.Common.Schema.Interfaces
{
    public interface IClsWorkCenterAssociationSchema
    {
        string TableName { get; }

        string RecordGuidFieldName { get; }

        string WorkCenterGuidFieldName { get; }
    }
}
