/*
 * Holds the RecordTracking table and its two column names, served bare or table-qualified through
 * SchemaName.
 */
namespace Unique.DTO.Table.RecordTracking
{
    public class SchemaDef
    {
        public const string TableOrViewName = "RecordTracking";
        public const string FdGUID = "GUID";
        public const string FdRepairType = "RepairType";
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
        /// For example, Qualify("RepairType", true) returns "RecordTracking.RepairType"; no quoting
        /// is added.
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

        public string FnRepairType(bool includeTableName = false)
        {
            return Qualify(SchemaDef.FdRepairType, includeTableName);
        }
    }
}
