/*
 * Three read-only strings: TableName, RecordGuidFieldName and OrganizationGuidFieldName.
 */
namespace Unique.CAIRS.Common.Schema.Interfaces
{
    public interface IClsOrganizationAssociationSchema
    {
        string TableName { get; }

        string RecordGuidFieldName { get; }

        string OrganizationGuidFieldName { get; }
    }
}
