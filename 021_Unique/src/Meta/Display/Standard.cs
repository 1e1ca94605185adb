using Unique.Meta.Def;

namespace Unique.Meta.Display
{
    /// <summary>
    /// A display as metadata (category Display): the grid layout a view of a menu shows, stored
    /// as JSON in a SystemMetadataMain row under its key.
    /// </summary>
    public class Standard : BaseMetaData
    {
        public Standard() : base(1, SystemMetadataCategory.Display)
        {
        }
    }
}
