using Unique.Meta.Def;

namespace Unique.Meta.Record
{
    /// <summary>
    /// A record template as metadata (category RecordTemplate): the record form a menu's view
    /// opens, stored as JSON in a SystemMetadataMain row under its key.
    /// </summary>
    public class RecordTemplate : BaseMetaData
    {
        public RecordTemplate() : base(1, SystemMetadataCategory.RecordTemplate)
        {
        }
    }

    /// <summary>
    /// How a record template is tied to the template of its parent record, kept beside the
    /// template while menu metadata is generated.
    /// </summary>
    public class ChildTemplateAssociation
    {
    }
}
