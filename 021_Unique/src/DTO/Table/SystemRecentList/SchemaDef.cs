
/*
 * Defines the SystemRecentList table name and nine column names as const strings for the DTO
 * attributes. Dependants compile the values in and need rebuilding after a change.
 */
namespace Unique.DTO.Table.SystemRecentList
{
    public class SchemaDef
    {
        public const string TableOrViewName = "SystemRecentList";
        public const string FdGUID                         = "GUID";
        public const string FdUserGUID                     = "UserGUID";
        public const string FdRecordType                   = "RecordType";
        public const string FdRecordGUID                   = "RecordGUID";
        public const string FdLookupKey                    = "LookupKey";
        public const string FdDisplayHeading               = "DisplayHeading";
        public const string FdLastAccessDateTime           = "LastAccessDateTime";
        public const string FdJSONData                     = "JSONData";
        /// <summary>
        /// The NPoco VersionColumn attribute on the DTO repeats this name as a literal.
        /// </summary>
        public const string FdVersionStamp                 = "VersionStamp";
    }
}
