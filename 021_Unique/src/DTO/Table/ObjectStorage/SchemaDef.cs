/*
 * Keeps the ObjectStorage table name and its two column names as constants. SchemaName exposes
 * each column as a method that can put the table name in front, so FnObjectKey(true) gives
 * "ObjectStorage.ObjectKey".
 */
using Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;

namespace Unique.DTO.Table.ObjectStorage
{
    public class SchemaDef
    {
        public const string TableOrViewName = "ObjectStorage";

        public const string FdObjectKey = "ObjectKey";
        public const string FdObjectValue = "ObjectValue";
    }


    public class SchemaName
    {
        public string TableOrViewName()
        {
            return SchemaDef.TableOrViewName;
        }

        public string FnObjectKey(bool includeTableName = false)
        {
            string fieldName = SchemaDef.FdObjectKey;
            if (includeTableName)
                fieldName = SchemaDef.TableOrViewName + "." + fieldName;
            return fieldName;
        }

        /// <summary>
        /// FnObjectValue() returns "ObjectValue", and with true the result becomes
        /// "ObjectStorage.ObjectValue".
        /// </summary>
        public string FnObjectValue(bool includeTableName = false)
        {
            string fieldName = SchemaDef.FdObjectValue;
            if (includeTableName)
                fieldName = SchemaDef.TableOrViewName + "." + fieldName;
            return fieldName;
        }

    }
}
