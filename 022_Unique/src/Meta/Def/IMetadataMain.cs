/*
 * Contract for a metadata record: a category byte and key, a caption, and two JSON text payloads.
 */
namespace Unique.Meta.Def
{
    public interface IMetadataMain
    {
        /// <summary>
        /// <see cref="SystemMetadataCategory"/>
        /// </summary>
        byte MetadataCategory { get; set; }

        string MetadataKey { get; set; }

        string Caption { get; set; }

        string JSONStandard { get; set; }

        string JSONCustom { get; set; }
    }
}
