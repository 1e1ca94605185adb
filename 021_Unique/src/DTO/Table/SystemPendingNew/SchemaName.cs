
/*
 * Returns the SystemPendingNew table and column names at run time, optionally prefixed with
 * "SystemPendingNew." for qualified references. The class keeps no state.
 */
namespace Unique.DTO.Table.SystemPendingNew
{
    public class SchemaName
    {
        public string TableOrViewName() { return "SystemPendingNew"; }
        /// <summary>
        /// FnGUID() returns "GUID"; FnGUID(true) returns "SystemPendingNew.GUID".
        /// </summary>
        public string FnGUID(bool includeTableName = false) { 
            string FdName = "GUID"; 
            if (includeTableName) { FdName = "SystemPendingNew." + FdName; }
            return FdName; 

 }
        /// <summary>
        /// Each literal duplicates a SchemaDef constant instead of reading it, so both must be
        /// edited together when a column is renamed.
        /// </summary>
        public string FnSystemNewRecordReferenceGUID(bool includeTableName = false) { 
            string FdName = "SystemNewRecordReferenceGUID"; 
            if (includeTableName) { FdName = "SystemPendingNew." + FdName; }
            return FdName; 

 }
        /// <summary>
        /// SchemaKey and FieldName come back exactly as written, in the same letter case as
        /// SchemaDef.
        /// </summary>
        public string FnSchemaKey(bool includeTableName = false) { 
            string FdName = "SchemaKey"; 
            if (includeTableName) { FdName = "SystemPendingNew." + FdName; }
            return FdName; 

 }
        public string FnFieldName(bool includeTableName = false) { 
            string FdName = "FieldName"; 
            if (includeTableName) { FdName = "SystemPendingNew." + FdName; }
            return FdName; 

 }
        public string FnValue(bool includeTableName = false) { 
            string FdName = "Value"; 
            if (includeTableName) { FdName = "SystemPendingNew." + FdName; }
            return FdName; 

 }
        /// <summary>
        /// Returns the column name "Raw_Value", not the property name, so FnRawValue(true) yields
        /// "SystemPendingNew.Raw_Value".
        /// </summary>
        public string FnRawValue(bool includeTableName = false) { 
            string FdName = "Raw_Value"; 
            if (includeTableName) { FdName = "SystemPendingNew." + FdName; }
            return FdName; 

 }
        public string FnLastModifiedDateTime(bool includeTableName = false) { 
            string FdName = "LastModifiedDateTime"; 
            if (includeTableName) { FdName = "SystemPendingNew." + FdName; }
            return FdName; 

 }
        public string FnCellError(bool includeTableName = false) { 
            string FdName = "CellError"; 
            if (includeTableName) { FdName = "SystemPendingNew." + FdName; }
            return FdName; 

 }
        /// <summary>
        /// VersionStamp's name is available here even though the DTO marks that column
        /// NotUpdateable.
        /// </summary>
        public string FnVersionStamp(bool includeTableName = false) { 
            string FdName = "VersionStamp"; 
            if (includeTableName) { FdName = "SystemPendingNew." + FdName; }
            return FdName; 

 }
     }
}
