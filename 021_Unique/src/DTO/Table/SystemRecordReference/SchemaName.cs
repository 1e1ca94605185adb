/*
 * Supplies SystemRecordReference table and column names at run time, either bare or qualified with
 * "SystemRecordReference." depending on the flag. The literals must stay equal to SchemaDef's
 * constants for the same columns.
 */
namespace Unique.DTO.Table.SystemRecordReference
{
    public class SchemaName
    {
        public string TableOrViewName()
        {
            return "SystemRecordReference";
        }

        public string FnGUID(bool includeTableName = false)
        {
            string name = "GUID";
            if (includeTableName)
            {
                name = "SystemRecordReference." + name;
            }

            return name;
        }

        /// <summary>
        /// SystemDataChange has a UserGUID column too, so joins of the two tables should use
        /// FnUserGUID(true), which gives "SystemRecordReference.UserGUID".
        /// </summary>
        public string FnUserGUID(bool includeTableName = false)
        {
            string name = "UserGUID";
            if (includeTableName)
            {
                name = "SystemRecordReference." + name;
            }

            return name;
        }

        public string FnSchemaKey(bool includeTableName = false)
        {
            string name = "SchemaKey";
            if (includeTableName)
            {
                name = "SystemRecordReference." + name;
            }

            return name;
        }

        /// <summary>
        /// The qualified form joins the parts with a plain dot: FnLookupKey(true) returns
        /// "SystemRecordReference.LookupKey", with no brackets or quotes around either part.
        /// </summary>
        public string FnLookupKey(bool includeTableName = false)
        {
            string name = "LookupKey";
            if (includeTableName)
            {
                name = "SystemRecordReference." + name;
            }

            return name;
        }

        public string FnAddSource(bool includeTableName = false)
        {
            string name = "AddSource";
            if (includeTableName)
            {
                name = "SystemRecordReference." + name;
            }

            return name;
        }

        public string FnCreateDateTime(bool includeTableName = false)
        {
            string name = "CreateDateTime";
            if (includeTableName)
            {
                name = "SystemRecordReference." + name;
            }

            return name;
        }

        /// <summary>
        /// Provided even though Compare ignores this column; the default false returns just
        /// "VersionStamp".
        /// </summary>
        public string FnVersionStamp(bool includeTableName = false)
        {
            string name = "VersionStamp";
            if (includeTableName)
            {
                name = "SystemRecordReference." + name;
            }

            return name;
        }
    }
}
