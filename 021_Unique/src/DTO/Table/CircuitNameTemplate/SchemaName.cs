/*
 * Column names for CircuitNameTemplate, kept as SchemaDef constants and as SchemaName methods that
 * can qualify them with the table name. Only FnGUID derives its name with nameof. The other six
 * return literals that must stay equal to the Column attributes in DTOBasic and to the SchemaDef
 * constants, because the compiler does not check them against each other.
 */
namespace Unique.DTO.Table.CircuitNameTemplate
{
    public class SchemaDef
    {
        public const string TableOrViewName = "CircuitNameTemplate";
        public const string FdGUID = "GUID";
        public const string FdCircuitName = "Circuit_Name";
        public const string FdCircuitNamePrefix = "Circuit_Name_Prefix";
        public const string FdCircuitNameStartingNumber = "Circuit_Name_Starting_Number";
        public const string FdCircuitNameEndingNumber = "Circuit_Name_Ending_Number";
        public const string FdCircuitNameSuffix = "Circuit_Name_Suffix";
        public const string FdCircuitNameLastNumberUsed = "Circuit_Name_Last_Number_Used";
    }
}

namespace Unique.DTO.Table.CircuitNameTemplate
{
    public class SchemaName
    {
        public string TableOrViewName() {
            return "CircuitNameTemplate";
        }

        /// <summary>
        /// nameof returns GUID, which matches the column name here.
        /// </summary>
        public string FnGUID(bool includeTableName = false) {
            string rtn = nameof(DTOBasic.GUID);
            if (includeTableName == true) {
                rtn = "CircuitNameTemplate." + rtn;
            }
            return rtn;
        }

        /// <summary>
        /// Example: FnCircuitName() returns Circuit_Name, and FnCircuitName(true) returns
        /// CircuitNameTemplate.Circuit_Name.
        /// </summary>
        public string FnCircuitName(bool includeTableName = false) {
            string rtn = "Circuit_Name";
            if (includeTableName == true) {
                rtn = "CircuitNameTemplate." + rtn;
            }
            return rtn;
        }

        public string FnCircuitNamePrefix(bool includeTableName = false) {
            string rtn = "Circuit_Name_Prefix";
            if (includeTableName == true) {
                rtn = "CircuitNameTemplate." + rtn;
            }
            return rtn;
        }

        /// <summary>
        /// The column name differs from the property name CircuitNameStartingNumber, so nameof
        /// would give the wrong string.
        /// </summary>
        public string FnCircuitNameStartingNumber(bool includeTableName = false) {
            string rtn = "Circuit_Name_Starting_Number";
            if (includeTableName == true) {
                rtn = "CircuitNameTemplate." + rtn;
            }
            return rtn;
        }

        public string FnCircuitNameEndingNumber(bool includeTableName = false) {
            string rtn = "Circuit_Name_Ending_Number";
            if (includeTableName == true) {
                rtn = "CircuitNameTemplate." + rtn;
            }
            return rtn;
        }

        /// <summary>
        /// Suffix column; it follows the same pattern, with an optional table prefix.
        /// </summary>
        public string FnCircuitNameSuffix(bool includeTableName = false) {
            string rtn = "Circuit_Name_Suffix";
            if (includeTableName == true) {
                rtn = "CircuitNameTemplate." + rtn;
            }
            return rtn;
        }

        /// <summary>
        /// Returns Circuit_Name_Last_Number_Used, or
        /// CircuitNameTemplate.Circuit_Name_Last_Number_Used with true; the property it names is
        /// nullable.
        /// </summary>
        public string FnCircuitNameLastNumberUsed(bool includeTableName = false) {
            string rtn = "Circuit_Name_Last_Number_Used";
            if (includeTableName == true) {
                rtn = "CircuitNameTemplate." + rtn;
            }
            return rtn;
        }
    }
}
