
/*
 * Names the SystemNewRecordReference table and its six columns as constants for the DTO
 * attributes. FdVersionStamp's value also appears as a literal inside the NPoco VersionColumn
 * attribute, so a rename touches both.
 */
namespace Unique.DTO.Table.SystemNewRecordReference
{
    public class SchemaDef
    {
        public const string TableOrViewName = "SystemNewRecordReference";
        public const string FdGUID                 = "GUID";
        public const string FdMetadataKey          = "MetadataKey";
        public const string FdParentRecordTypes    = "ParentRecordTypes";
        public const string FdUserGUID             = "UserGUID";
        public const string FdParentGUID           = "ParentGUID";
        public const string FdVersionStamp         = "VersionStamp";
    }
}
