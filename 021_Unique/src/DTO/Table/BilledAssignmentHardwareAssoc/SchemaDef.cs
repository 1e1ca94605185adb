/*
 * Fixes the table name and two column names as constants; they match the names in DTOBasic's
 * attributes and feed SchemaName's builders.
 */
namespace Unique.DTO.Table.BilledAssignmentHardwareAssoc {
    public class SchemaDef {
        public const string TableOrViewName = "BilledAssignmentHardwareAssoc";


        #region Field Name Constants

        #region Used By Schema

        public const string FdBilledAssignmentGUID = "BilledAssignmentGUID";

        public const string FdHardwareGUID = "HardwareGUID";

        #endregion

        #endregion
    }

}
