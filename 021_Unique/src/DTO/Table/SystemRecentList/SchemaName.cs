
/*
 * Returns the SystemRecentList table and column names at run time, bare or prefixed with
 * "SystemRecentList." when includeTableName is true. The class holds no state.
 */
namespace Unique.DTO.Table.SystemRecentList
{
    public class SchemaName
    {
        public string TableOrViewName() { return "SystemRecentList"; }
        /// <summary>
        /// FnGUID() gives "GUID"; FnGUID(true) gives "SystemRecentList.GUID".
        /// </summary>
        public string FnGUID(bool includeTableName = false) { 
            string FdName = "GUID"; 
            if (includeTableName) { FdName = "SystemRecentList." + FdName; }
            return FdName; 

 }
        public string FnUserGUID(bool includeTableName = false) { 
            string FdName = "UserGUID"; 
            if (includeTableName) { FdName = "SystemRecentList." + FdName; }
            return FdName; 

 }
        /// <summary>
        /// Each literal repeats the matching SchemaDef constant, so a column rename must be made in
        /// both places or qualified names will no longer match the attributes.
        /// </summary>
        public string FnRecordType(bool includeTableName = false) { 
            string FdName = "RecordType"; 
            if (includeTableName) { FdName = "SystemRecentList." + FdName; }
            return FdName; 

 }
        /// <summary>
        /// Every method here follows the same pattern of an optional prefix plus a fixed name,
        /// differing only in the literal.
        /// </summary>
        public string FnRecordGUID(bool includeTableName = false) { 
            string FdName = "RecordGUID"; 
            if (includeTableName) { FdName = "SystemRecentList." + FdName; }
            return FdName; 

 }
        public string FnLookupKey(bool includeTableName = false) { 
            string FdName = "LookupKey"; 
            if (includeTableName) { FdName = "SystemRecentList." + FdName; }
            return FdName; 

 }
        public string FnDisplayHeading(bool includeTableName = false) { 
            string FdName = "DisplayHeading"; 
            if (includeTableName) { FdName = "SystemRecentList." + FdName; }
            return FdName; 

 }
        public string FnLastAccessDateTime(bool includeTableName = false) { 
            string FdName = "LastAccessDateTime"; 
            if (includeTableName) { FdName = "SystemRecentList." + FdName; }
            return FdName; 

 }
        public string FnJSONData(bool includeTableName = false) { 
            string FdName = "JSONData"; 
            if (includeTableName) { FdName = "SystemRecentList." + FdName; }
            return FdName; 

 }
        /// <summary>
        /// VersionStamp's name is offered like any other, though the DTO marks that column
        /// NotUpdateable.
        /// </summary>
        public string FnVersionStamp(bool includeTableName = false) { 
            string FdName = "VersionStamp"; 
            if (includeTableName) { FdName = "SystemRecentList." + FdName; }
            return FdName; 

 }
     }
}
