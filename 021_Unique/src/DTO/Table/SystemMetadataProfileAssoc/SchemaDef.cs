
/*
 * Holds the table and column names as constants, which the DTO's attributes need because attribute
 * arguments must be compile-time values.
 */
namespace Unique.DTO.Table.SystemMetadataProfileAssoc
{
    public class SchemaDef
    {
        public const string TableOrViewName = "SystemMetadataProfileAssoc";
        public const string FdProfileGuid        = "ProfileGuid";
        public const string FdMetadataCategory   = "MetadataCategory";
        public const string FdMetadataKey        = "MetadataKey";
        public const string FdFullControl        = "FullControl";
    }
}
