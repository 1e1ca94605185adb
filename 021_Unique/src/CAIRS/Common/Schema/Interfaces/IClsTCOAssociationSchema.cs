/*
 * Three read-only strings: TableName, RecordGuidFieldName and TCOGuidFieldName.
 */
namespace Unique.CAIRS.Common.Schema.Interfaces
{
    public interface IClsTCOAssociationSchema
    {
        string TableName { get; }

        string RecordGuidFieldName { get; }

        string TCOGuidFieldName { get; }
    }
}
