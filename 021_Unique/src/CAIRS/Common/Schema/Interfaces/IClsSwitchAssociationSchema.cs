/*
 * Three read-only strings: TableName, RecordGuidFieldName and SwitchGuidFieldName.
 */
namespace Unique.CAIRS.Common.Schema.Interfaces
{
    public interface IClsSwitchAssociationSchema
    {
        string TableName { get; }

        string RecordGuidFieldName { get; }

        string SwitchGuidFieldName { get; }
    }
}
