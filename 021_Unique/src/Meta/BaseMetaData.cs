using Unique.Meta.Def;
using Unique.Meta.Package.Data;
using Unique.Meta.Validation;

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
            Category = (byte)category;
        }

        public int Version { get; set; }

        /// <summary>The category as SystemMetadataMain stores it (MetadataCategory).</summary>
        public byte Category { get; set; }

        [Newtonsoft.Json.JsonIgnore]
        public SystemMetadataCategory CategoryAsEnum => (SystemMetadataCategory)Category;

        public string Key { get; set; }

        public string Caption { get; set; }

        /// <summary>
        /// The item as the JSON that a SystemMetadataMain row stores (JSONStandard).
        /// </summary>
        public string Serialize()
        {
            return Util.Builder.SerializeObject(this);
        }

        /// <summary>
        /// Checks the item against the metadata that stands; each problem is a row of the table
        /// returned. An item kind with no rules of its own has none.
        /// </summary>
        public virtual MetaTable ValidateMetadata(ValidationParams passedParams)
        {
            return MetaTable.GetNewMetaTable();
        }
    }
}
