
/*
 * Returns the SystemPendingEdit table and column names at run time, bare or prefixed with the
 * table name and a dot. The class holds no state, so any instance returns the same values.
 */
namespace Unique.DTO.Table.SystemPendingEdit
{
    public class SchemaName
    {
        public string TableOrViewName() { return "SystemPendingEdit"; }
        /// <summary>
        /// With includeTableName true, FnGUID returns "SystemPendingEdit.GUID"; with the default
        /// false it returns "GUID".
        /// </summary>
        public string FnGUID(bool includeTableName = false) { 
            string FdName = "GUID"; 
            if (includeTableName) { FdName = "SystemPendingEdit." + FdName; }
            return FdName; 

 }
        public string FnUserGUID(bool includeTableName = false) { 
            string FdName = "UserGUID"; 
            if (includeTableName) { FdName = "SystemPendingEdit." + FdName; }
            return FdName; 

 }
        /// <summary>
        /// Each literal duplicates the matching SchemaDef constant instead of reading it, so a
        /// column rename must be made in both classes or the two will disagree.
        /// </summary>
        public string FnSystemRecordReferenceGUID(bool includeTableName = false) { 
            string FdName = "SystemRecordReferenceGUID"; 
            if (includeTableName) { FdName = "SystemPendingEdit." + FdName; }
            return FdName; 

 }
        public string FnRootGUID(bool includeTableName = false) { 
            string FdName = "RootGUID"; 
            if (includeTableName) { FdName = "SystemPendingEdit." + FdName; }
            return FdName; 

 }
        public string FnFieldName(bool includeTableName = false) { 
            string FdName = "FieldName"; 
            if (includeTableName) { FdName = "SystemPendingEdit." + FdName; }
            return FdName; 

 }
        public string FnLastModifiedDateTime(bool includeTableName = false) { 
            string FdName = "LastModifiedDateTime"; 
            if (includeTableName) { FdName = "SystemPendingEdit." + FdName; }
            return FdName; 

 }
        public string FnJSONData(bool includeTableName = false) { 
            string FdName = "JSONData"; 
            if (includeTableName) { FdName = "SystemPendingEdit." + FdName; }
            return FdName; 

 }
        public string FnSystemBulkEditGUID(bool includeTableName = false) { 
            string FdName = "SystemBulkEditGUID"; 
            if (includeTableName) { FdName = "SystemPendingEdit." + FdName; }
            return FdName; 

 }
        /// <summary>
        /// The methods differ only in their literal, so adding a column means adding one more
        /// method in the same form.
        /// </summary>
        public string FnCellError(bool includeTableName = false) { 
            string FdName = "CellError"; 
            if (includeTableName) { FdName = "SystemPendingEdit." + FdName; }
            return FdName; 

 }
        /// <summary>
        /// The VersionStamp name is offered here like the others, though the DTO flags that column
        /// NotUpdateable.
        /// </summary>
        public string FnVersionStamp(bool includeTableName = false) { 
            string FdName = "VersionStamp"; 
            if (includeTableName) { FdName = "SystemPendingEdit." + FdName; }
            return FdName; 

 }
     }
}
