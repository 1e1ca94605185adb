using Unique.Meta.Def;

namespace Unique.Meta
{
    /// <summary>
    /// What every metadata item carries: the version of its layout, its category, and its key and
    /// caption. A SystemMetadataMain row stores the item as JSON under the category and key.
    /// </summary>
    public abstract class BaseMetaData
    {
        protected BaseMetaData(int version, SystemMetadataCategory category)
        {
            Version = version;
            Category = category;
        }

        public int Version { get; set; }

        public SystemMetadataCategory Category { get; set; }

        public string Key { get; set; }

        public string Caption { get; set; }
    }
}
