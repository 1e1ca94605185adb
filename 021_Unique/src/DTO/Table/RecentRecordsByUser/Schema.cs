/*
 * Keeps the RecentRecordsByUser table and column names as constants in SchemaDef and returns them
 * through SchemaName, either bare or prefixed with the table name.
 */
namespace Unique.DTO.Table.RecentRecordsByUser
{
    public class SchemaDef
    {
        public const string TableOrViewName = "RecentRecordsByUser";
        public const string FdGUID = "GUID";
        public const string FdUserGUID = "UserGUID";
        public const string FdTitle = "Title";
        public const string FdUrl = "Url";
        public const string FdSchemaKey = "SchemaKey";
        /// <summary>
        /// This is the only column name that differs from its property name (LastUsed), so it is
        /// the one to watch when writing queries by hand.
        /// </summary>
        public const string FdLastUsed = "Last_Used";
    }

    public class SchemaName
    {
        /// <summary>
        /// Returns the same constant that the DTO's TableOrView attribute uses.
        /// </summary>
        public string TableOrViewName()
        {
            return SchemaDef.TableOrViewName;
        }

        /// <summary>
        /// Adds the table name and a dot only when asked. For example, Qualify("Url", true) gives
        /// "RecentRecordsByUser.Url", and with false it gives "Url".
        /// </summary>
        private static string Qualify(string fieldName, bool includeTableName)
        {
            if (includeTableName)
            {
                fieldName = SchemaDef.TableOrViewName + "." + fieldName;
            }
            return fieldName;
        }

        public string FnGUID(bool includeTableName = false)
        {
            return Qualify(SchemaDef.FdGUID, includeTableName);
        }

        public string FnUserGUID(bool includeTableName = false)
        {
            return Qualify(SchemaDef.FdUserGUID, includeTableName);
        }

        public string FnTitle(bool includeTableName = false)
        {
            return Qualify(SchemaDef.FdTitle, includeTableName);
        }

        public string FnUrl(bool includeTableName = false)
        {
            return Qualify(SchemaDef.FdUrl, includeTableName);
        }

        public string FnSchemaKey(bool includeTableName = false)
        {
            return Qualify(SchemaDef.FdSchemaKey, includeTableName);
        }

        public string FnLastUsed(bool includeTableName = false)
        {
            return Qualify(SchemaDef.FdLastUsed, includeTableName);
        }
    }
}
