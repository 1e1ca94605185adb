/*
 * Three read-only strings: TableName, RecordGuidFieldName and ProfileGuidFieldName.
 */
namespace Unique.CAIRS.Common.Schema.Interfaces
{
    public interface IClsProfileAssociationSchema
    {
        string TableName { get; }

        string RecordGuidFieldName { get; }

        string ProfileGuidFieldName { get; }
    }
}
