/*
 * Column names for ChartDetailByUser, held both as SchemaDef constants and as SchemaName methods.
 * Every method takes its name from nameof on a DTOBasic property, so renaming a property changes
 * what it returns, while the SchemaDef literals and the table name stay fixed.
 */
namespace Unique.DTO.Table.ChartDetailByUser
{
    public class SchemaDef
    {
        public const string TableOrViewName = "ChartDetailByUser";
        public const string FdGUID = "GUID";
        public const string FdMetadataKey = "MetadataKey";
        public const string FdUserGuid = "UserGuid";
        public const string FdSubKey = "SubKey";
    }
}

namespace Unique.DTO.Table.ChartDetailByUser
{
    public class SchemaName
    {
        public string TableOrViewName() {
            return "ChartDetailByUser";
        }

        public string FnGUID(bool includeTableName = false) {
            string rtn = nameof(DTOBasic.GUID);
            if (includeTableName == true) {
                rtn = "ChartDetailByUser." + rtn;
            }
            return rtn;
        }

        public string FnMetadataKey(bool includeTableName = false) {
            string rtn = nameof(DTOBasic.MetadataKey);
            if (includeTableName == true) {
                rtn = "ChartDetailByUser." + rtn;
            }
            return rtn;
        }

        public string FnUserGuid(bool includeTableName = false) {
            string rtn = nameof(DTOBasic.UserGuid);
            if (includeTableName == true) {
                rtn = "ChartDetailByUser." + rtn;
            }
            return rtn;
        }

        /// <summary>
        /// Example: FnSubKey() returns SubKey, and FnSubKey(true) returns the table-qualified
        /// ChartDetailByUser.SubKey.
        /// </summary>
        public string FnSubKey(bool includeTableName = false) {
            string rtn = nameof(DTOBasic.SubKey);
            if (includeTableName == true) {
                rtn = "ChartDetailByUser." + rtn;
            }
            return rtn;
        }
    }
}
