/*
 * Column names for CircuitAlternateName, as SchemaDef constants and SchemaName methods. Most names
 * come from nameof, but Alternate_Name is a literal because its column name differs from the
 * property AlternateName.
 */
namespace Unique.DTO.Table.CircuitAlternateName
{
    public class SchemaDef
    {
        public const string TableOrViewName = "CircuitAlternateName";
        public const string FdGUID = "GUID";
        public const string FdCircuitGUID = "CircuitGUID";
        public const string FdAlternateName = "Alternate_Name";
        public const string FdDescription = "Description";
    }
}

namespace Unique.DTO.Table.CircuitAlternateName
{
    public class SchemaName
    {
        public string TableOrViewName() {
            return "CircuitAlternateName";
        }

        /// <summary>
        /// nameof gives GUID; with true the result is CircuitAlternateName.GUID.
        /// </summary>
        public string FnGUID(bool includeTableName = false) {
            string rtn = nameof(DTOBasic.GUID);
            if (includeTableName == true) {
                rtn = "CircuitAlternateName." + rtn;
            }
            return rtn;
        }

        public string FnCircuitGUID(bool includeTableName = false) {
            string rtn = nameof(DTOBasic.CircuitGUID);
            if (includeTableName == true) {
                rtn = "CircuitAlternateName." + rtn;
            }
            return rtn;
        }

        /// <summary>
        /// Hard-coded to match the Alternate_Name column in DTOBasic's attributes and in SchemaDef;
        /// with true it returns CircuitAlternateName.Alternate_Name.
        /// </summary>
        public string FnAlternateName(bool includeTableName = false) {
            string rtn = "Alternate_Name";
            if (includeTableName == true) {
                rtn = "CircuitAlternateName." + rtn;
            }
            return rtn;
        }

        /// <summary>
        /// The Description column name comes from the property via nameof.
        /// </summary>
        public string FnDescription(bool includeTableName = false) {
            string rtn = nameof(DTOBasic.Description);
            if (includeTableName == true) {
                rtn = "CircuitAlternateName." + rtn;
            }
            return rtn;
        }
    }
}
