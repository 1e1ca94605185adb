/*
 * Returns the OrderTroubleAttachments table name and each of its column names as strings, with the
 * column names optionally qualified by the table name. Every Fn method follows one pattern: start
 * from the bare column name and, only when includeTableName is true, prefix the table name and a
 * dot. The literals repeat the SchemaDef constants rather than reading them, so renaming a column
 * means editing both classes.
 */
using System;
using System.ComponentModel.DataAnnotations;


namespace Unique.DTO.Table.OrderTroubleAttachments
{
    //reference to the table name and field DB name with the table prepend.
    public class SchemaName
    {
        public String TableOrViewName()
        { return "OrderTroubleAttachments"; }
        /// <summary>
        /// With the default of false this gives "GUID"; with true it gives
        /// "OrderTroubleAttachments.GUID". Neither part is quoted or bracketed.
        /// </summary>
        public String FnGUID(Boolean includeTableName = false)
        {
            string fieldNameResult = "GUID";

            if (includeTableName)
            {
                fieldNameResult = "OrderTroubleAttachments" + "." + fieldNameResult;
            }

            return fieldNameResult;
        }
        public String FnOrderGUID(Boolean includeTableName = false)
        {
            string fieldNameResult = "OrderGUID";

            if (includeTableName)
            {
                fieldNameResult = "OrderTroubleAttachments" + "." + fieldNameResult;
            }

            return fieldNameResult;
        }
        public String FnSchemaKey(Boolean includeTableName = false)
        {
            string fieldNameResult = "SchemaKey";

            if (includeTableName)
            {
                fieldNameResult = "OrderTroubleAttachments" + "." + fieldNameResult;
            }

            return fieldNameResult;
        }
        public String FnMetadataKey(Boolean includeTableName = false)
        {
            string fieldNameResult = "MetadataKey";

            if (includeTableName)
            {
                fieldNameResult = "OrderTroubleAttachments" + "." + fieldNameResult;
            }

            return fieldNameResult;
        }
        public String FnRecordGUID(Boolean includeTableName = false)
        {
            string fieldNameResult = "RecordGUID";

            if (includeTableName)
            {
                fieldNameResult = "OrderTroubleAttachments" + "." + fieldNameResult;
            }

            return fieldNameResult;
        }
        /// <summary>
        /// The same pattern applies here: FnTitle(true) yields "OrderTroubleAttachments.Title".
        /// </summary>
        public String FnTitle(Boolean includeTableName = false)
        {
            string fieldNameResult = "Title";

            if (includeTableName)
            {
                fieldNameResult = "OrderTroubleAttachments" + "." + fieldNameResult;
            }

            return fieldNameResult;
        }

    }
}
