/*
 * Returns the SwitchSpecificDef table and column names through instance methods; each Fn method
 * puts "SwitchSpecificDef." in front only when includeTableName is true.
 */
namespace Unique.DTO.Table.SwitchSpecificDef
{
    public class SchemaName
    {
        public string TableOrViewName()
        {
            return "SwitchSpecificDef";
        }

        public string FnGUID(bool includeTableName = false)
        {
            string column = "GUID";
            if (includeTableName) column = "SwitchSpecificDef." + column;
            return column;
        }

        /// <summary>
        /// Property and column share a name here, so FnMetadataKey(true) gives
        /// "SwitchSpecificDef.MetadataKey".
        /// </summary>
        public string FnMetadataKey(bool includeTableName = false)
        {
            string column = "MetadataKey";
            if (includeTableName) column = "SwitchSpecificDef." + column;
            return column;
        }

        public string FnSwitchOption(bool includeTableName = false)
        {
            string column = "SwitchOption";
            if (includeTableName) column = "SwitchSpecificDef." + column;
            return column;
        }
    }
}
