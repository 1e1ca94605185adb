/*
 * Column names for CircuitType, as SchemaDef constants and as SchemaName methods that prefix
 * CircuitType when asked.
 */
namespace Unique.DTO.Table.CircuitType
{
    public class SchemaDef
    {
        public const string TableOrViewName = "CircuitType";
        public const string FdGUID = "GUID";
        public const string FdCircuitType = "Circuit_Type";
    }
}

namespace Unique.DTO.Table.CircuitType
{
    public class SchemaName
    {
        public string TableOrViewName() {
            return "CircuitType";
        }

        public string FnGUID(bool includeTableName = false) {
            string rtn = nameof(DTOBasic.GUID);
            if (includeTableName == true) {
                rtn = "CircuitType." + rtn;
            }
            return rtn;
        }

        /// <summary>
        /// A literal rather than nameof, because the column Circuit_Type differs from the property
        /// name; with true it returns CircuitType.Circuit_Type.
        /// </summary>
        public string FnCircuitType(bool includeTableName = false) {
            string rtn = "Circuit_Type";
            if (includeTableName == true) {
                rtn = "CircuitType." + rtn;
            }
            return rtn;
        }
    }
}
