
/*
 * Returns the SystemNewRecordReference table name and each of its six column names, qualified as
 * "SystemNewRecordReference.<column>" when includeTableName is true.
 */
namespace Unique.DTO.Table.SystemNewRecordReference
{
    public class SchemaName
    {
        public string TableOrViewName() { return "SystemNewRecordReference"; }
        /// <summary>
        /// FnGUID() yields "GUID" and FnGUID(true) yields "SystemNewRecordReference.GUID".
        /// </summary>
        public string FnGUID(bool includeTableName = false) { 
            string FdName = "GUID"; 
            if (includeTableName) { FdName = "SystemNewRecordReference." + FdName; }
            return FdName; 

 }
        public string FnMetadataKey(bool includeTableName = false) { 
            string FdName = "MetadataKey"; 
            if (includeTableName) { FdName = "SystemNewRecordReference." + FdName; }
            return FdName; 

 }
        public string FnParentRecordTypes(bool includeTableName = false) { 
            string FdName = "ParentRecordTypes"; 
            if (includeTableName) { FdName = "SystemNewRecordReference." + FdName; }
            return FdName; 

 }
        public string FnUserGUID(bool includeTableName = false) { 
            string FdName = "UserGUID"; 
            if (includeTableName) { FdName = "SystemNewRecordReference." + FdName; }
            return FdName; 

 }
        /// <summary>
        /// FnParentGUID names a text column even though its name ends in GUID, matching the
        /// string-typed ParentGUID property.
        /// </summary>
        public string FnParentGUID(bool includeTableName = false) { 
            string FdName = "ParentGUID"; 
            if (includeTableName) { FdName = "SystemNewRecordReference." + FdName; }
            return FdName; 

 }
        /// <summary>
        /// The VersionStamp name is available here like any other column, even though the DTO marks
        /// that column NotUpdateable.
        /// </summary>
        public string FnVersionStamp(bool includeTableName = false) { 
            string FdName = "VersionStamp"; 
            if (includeTableName) { FdName = "SystemNewRecordReference." + FdName; }
            return FdName; 

 }
     }
}
