/*
 * Constants for the SwitchSpecificDef table name and its three column names.
 */
namespace Unique.DTO.Table.SwitchSpecificDef
{
    public class SchemaDef
    {
        public const string TableOrViewName = "SwitchSpecificDef";
        public const string FdGUID = "GUID";
        public const string FdMetadataKey = "MetadataKey";
        public const string FdSwitchOption = "SwitchOption";
    }
}
