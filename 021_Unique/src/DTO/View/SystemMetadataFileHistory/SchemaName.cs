/*
 * Holds the four column names of the SystemMetadataFileHistory view as constants for attributes
 * and as methods that can put the view name in front.
 */
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.CoreBase.DTO;
using Unique.Utilities.DTO;
using Unique.Utilities.DTO.Reflection;

namespace Unique.DTO.View.SystemMetadataFileHistory
{
    public class SchemaDef
    {
        public const string TableOrViewName = "SystemMetadataFileHistory";
        public const string FdGUID = "GUID";
        /// <summary>
        /// Spelled with "Guid", unlike the "GUID" column above; each string must match the view's
        /// column text exactly as written.
        /// </summary>
        public const string FdSystemMetadataImportFileGuid = "SystemMetadataImportFileGuid";
        public const string FdMetadataCategory = "MetadataCategory";
        public const string FdMetadataKey = "MetadataKey";
    }

    public class SchemaName
    {
        public string TableOrViewName() => "SystemMetadataFileHistory";

        public string FnGUID(bool includeTableName = false) => $"{(includeTableName ? "SystemMetadataFileHistory." : "")}GUID";

        /// <summary>
        /// FnSystemMetadataImportFileGuid(true) returns
        /// "SystemMetadataFileHistory.SystemMetadataImportFileGuid", and the default false returns
        /// the bare column name.
        /// </summary>
        public string FnSystemMetadataImportFileGuid(bool includeTableName = false) => $"{(includeTableName ? "SystemMetadataFileHistory." : "")}SystemMetadataImportFileGuid";

        public string FnMetadataCategory(bool includeTableName = false) => $"{(includeTableName ? "SystemMetadataFileHistory." : "")}MetadataCategory";

        public string FnMetadataKey(bool includeTableName = false) => $"{(includeTableName ? "SystemMetadataFileHistory." : "")}MetadataKey";
    }
}
