/*
 * Names the attachment table and its six columns.
 */
using System;

namespace Unique.Lib.Model.Constant
{
    public static class OrderTroubleAttachment
    {
        /// <summary>
        /// The table name is plural, "OrderTroubleAttachments", while the class is singular, so
        /// searching the database for the class name will not find it.
        /// </summary>
        public const string TableName = "OrderTroubleAttachments";
        /// <summary>
        /// Refers to the order through OrderGUID rather than the OrderTroubleGUID used by the
        /// activity and metric tables.
        /// </summary>
        public static readonly String[] Fields =  {"GUID", "OrderGUID", "SchemaKey", "MetadataKey", "RecordGUID", "Title" };

        public static class Field
        {
			public const string GUID = "GUID";
			public const string OrderGUID = "OrderGUID";
			public const string SchemaKey = "SchemaKey";
			public const string MetadataKey = "MetadataKey";
			public const string RecordGUID = "RecordGUID";
			public const string Title = "Title";
		}
    }
}
