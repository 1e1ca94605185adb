/*
 * Holds the OrderTroubleAttachments table name and its six column names as compile-time constants.
 */
using System.ComponentModel.DataAnnotations;


namespace Unique.DTO.Table.OrderTroubleAttachments
{
    //reference to the table name and field DB name.
    public class SchemaDef
    {
        /// <summary>
        /// Declared const so they can serve as attribute arguments, which must be compile-time
        /// constants.
        /// </summary>
        public const string TableOrViewName = "OrderTroubleAttachments"; public const string FdGUID = "GUID"; public const string FdOrderGUID = "OrderGUID"; public const string FdSchemaKey = "SchemaKey"; public const string FdMetadataKey = "MetadataKey"; public const string FdRecordGUID = "RecordGUID"; public const string FdTitle = "Title";
    }
}
