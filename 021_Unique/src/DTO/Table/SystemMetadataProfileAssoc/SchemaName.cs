
/*
 * Returns the table and column names at run time, each one bare or prefixed with the table name
 * and a dot. The class holds no state.
 */
namespace Unique.DTO.Table.SystemMetadataProfileAssoc
{
    public class SchemaName
    {
        public string TableOrViewName() { return "SystemMetadataProfileAssoc"; }
        /// <summary>
        /// FnProfileGuid(true) gives "SystemMetadataProfileAssoc.ProfileGuid" and FnProfileGuid()
        /// gives "ProfileGuid". These literals repeat SchemaDef's values and must change together
        /// with them.
        /// </summary>
        public string FnProfileGuid(bool includeTableName = false) { 
            string FdName = "ProfileGuid"; 
            if (includeTableName) { FdName = "SystemMetadataProfileAssoc." + FdName; }
            return FdName; 

 }
        public string FnMetadataCategory(bool includeTableName = false) { 
            string FdName = "MetadataCategory"; 
            if (includeTableName) { FdName = "SystemMetadataProfileAssoc." + FdName; }
            return FdName; 

 }
        public string FnMetadataKey(bool includeTableName = false) { 
            string FdName = "MetadataKey"; 
            if (includeTableName) { FdName = "SystemMetadataProfileAssoc." + FdName; }
            return FdName; 

 }
        public string FnFullControl(bool includeTableName = false) { 
            string FdName = "FullControl"; 
            if (includeTableName) { FdName = "SystemMetadataProfileAssoc." + FdName; }
            return FdName; 

 }
     }
}
