
/*
 * Produces the SystemMetadataUserAssoc table and column names at run time, bare or prefixed with
 * "SystemMetadataUserAssoc." when includeTableName is true.
 */
namespace Unique.DTO.Table.SystemMetadataUserAssoc
{
    public class SchemaName
    {
        public string TableOrViewName() { return "SystemMetadataUserAssoc"; }
        /// <summary>
        /// For example, FnUserGUID(true) returns "SystemMetadataUserAssoc.UserGUID". The casing
        /// "GUID" must match SchemaDef.FdUserGUID.
        /// </summary>
        public string FnUserGUID(bool includeTableName = false) { 
            string FdName = "UserGUID"; 
            if (includeTableName) { FdName = "SystemMetadataUserAssoc." + FdName; }
            return FdName; 

 }
        public string FnMetadataCategory(bool includeTableName = false) { 
            string FdName = "MetadataCategory"; 
            if (includeTableName) { FdName = "SystemMetadataUserAssoc." + FdName; }
            return FdName; 

 }
        /// <summary>
        /// The literal in each method duplicates a SchemaDef constant rather than reading it, so
        /// renaming a column means editing both classes.
        /// </summary>
        public string FnMetadataKey(bool includeTableName = false) { 
            string FdName = "MetadataKey"; 
            if (includeTableName) { FdName = "SystemMetadataUserAssoc." + FdName; }
            return FdName; 

 }
        public string FnFullControl(bool includeTableName = false) { 
            string FdName = "FullControl"; 
            if (includeTableName) { FdName = "SystemMetadataUserAssoc." + FdName; }
            return FdName; 

 }
     }
}
