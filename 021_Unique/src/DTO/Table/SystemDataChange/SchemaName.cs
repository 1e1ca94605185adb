/*
 * Returns SystemDataChange table and column names. Each column method gives the bare name or, when
 * asked, the name prefixed with "SystemDataChange.". The strings match SchemaDef's constants and
 * are rebuilt by concatenation on every call, with no caching and no quoting.
 */
namespace Unique.DTO.Table.SystemDataChange
{
    public class SchemaName
    {
        public string TableOrViewName()
        {
            return "SystemDataChange";
        }

        /// <summary>
        /// GUID is also the key column name of the other tables here, so a bare "GUID" is ambiguous
        /// in a join; pass true to get "SystemDataChange.GUID".
        /// </summary>
        public string FnGUID(bool includeTableName = false)
        {
            string name = "GUID";
            if (includeTableName)
            {
                name = "SystemDataChange." + name;
            }

            return name;
        }

        public string FnSystemRecordReferenceGUID(bool includeTableName = false)
        {
            string name = "SystemRecordReferenceGUID";
            if (includeTableName)
            {
                name = "SystemDataChange." + name;
            }

            return name;
        }

        /// <summary>
        /// SystemRecordReference also has a UserGUID column, so a query over both tables needs
        /// FnUserGUID(true), which yields "SystemDataChange.UserGUID", to avoid an ambiguous name.
        /// </summary>
        public string FnUserGUID(bool includeTableName = false)
        {
            string name = "UserGUID";
            if (includeTableName)
            {
                name = "SystemDataChange." + name;
            }

            return name;
        }

        public string FnActivityDateTime(bool includeTableName = false)
        {
            string name = "ActivityDateTime";
            if (includeTableName)
            {
                name = "SystemDataChange." + name;
            }

            return name;
        }

        public string FnChangeType(bool includeTableName = false)
        {
            string name = "ChangeType";
            if (includeTableName)
            {
                name = "SystemDataChange." + name;
            }

            return name;
        }

        public string FnChangeSource(bool includeTableName = false)
        {
            string name = "ChangeSource";
            if (includeTableName)
            {
                name = "SystemDataChange." + name;
            }

            return name;
        }

        public string FnChangeStatus(bool includeTableName = false)
        {
            string name = "ChangeStatus";
            if (includeTableName)
            {
                name = "SystemDataChange." + name;
            }

            return name;
        }

        /// <summary>
        /// Provided even though Compare skips this column; with true it returns
        /// "SystemDataChange.VersionStamp".
        /// </summary>
        public string FnVersionStamp(bool includeTableName = false)
        {
            string name = "VersionStamp";
            if (includeTableName)
            {
                name = "SystemDataChange." + name;
            }

            return name;
        }
    }
}
