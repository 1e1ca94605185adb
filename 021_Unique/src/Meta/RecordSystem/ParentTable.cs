/*
 * A foreign-key link that also names the referenced field.
 */
namespace Unique.Meta.RecordSystem
{
    public class ParentTable : BaseTable
    {
        public string ReferencedFieldName { get; set; }
    }
}
