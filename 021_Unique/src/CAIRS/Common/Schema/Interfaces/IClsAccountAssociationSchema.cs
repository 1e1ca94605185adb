/*
 * Three read-only strings: TableName, RecordGuidFieldName and AccountGuidFieldName.
 */
namespace Unique.CAIRS.Common.Schema.Interfaces
{
    public interface IClsAccountAssociationSchema
    {
        string TableName { get; }

        string RecordGuidFieldName { get; }

        string AccountGuidFieldName { get; }
    }
}
