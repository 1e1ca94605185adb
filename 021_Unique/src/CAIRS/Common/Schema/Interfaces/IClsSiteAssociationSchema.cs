/*
 * Three read-only strings: TableName, RecordGuidFieldName and SiteGuidFieldName.
 */
namespace Unique.CAIRS.Common.Schema.Interfaces
{
    public interface IClsSiteAssociationSchema
    {
        string TableName { get; }

        string RecordGuidFieldName { get; }

        string SiteGuidFieldName { get; }
    }
}
