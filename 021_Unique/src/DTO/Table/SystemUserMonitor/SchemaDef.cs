/*
 * Holds the SystemUserMonitor table name and its column names as string constants, so callers can
 * build queries without typing the names by hand.
 */
namespace Unique.DTO.Table.SystemUserMonitor {


    public class SchemaDef
    {
        /// <summary>
        /// The name of the Table/View that has the fields defined.
        /// </summary>
        public const string TableOrViewName = "SystemUserMonitor";

        /// <summary>
        /// Const values are copied into compiled callers, so a rename needs those callers rebuilt.
        /// </summary>
        public const string FdGUID = "GUID";
        public const string FdWindowGUID = "WindowGUID";
        public const string FdRecordType = "RecordType";
        public const string FdLookupKey = "LookupKey";
        public const string FdFieldName = "FieldName";
        public const string FdLastActivityTime = "LastActivityTime";
        public const string FdVersionStamp = "VersionStamp";
    }
}
