
/*
 * Keeps the SystemMetadataUserAssoc names as const strings usable in attributes. Other assemblies
 * compile the values in and need rebuilding after a change.
 */
namespace Unique.DTO.Table.SystemMetadataUserAssoc
{
    public class SchemaDef
    {
        public const string TableOrViewName = "SystemMetadataUserAssoc";
        public const string FdUserGUID           = "UserGUID";
        public const string FdMetadataCategory   = "MetadataCategory";
        public const string FdMetadataKey        = "MetadataKey";
        public const string FdFullControl        = "FullControl";
    }
}
