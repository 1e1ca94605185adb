/*
 * Fixes the table name and both column names as constants, matching DTOBasic's attributes and
 * feeding SchemaName's builders.
 */
namespace Unique.DTO.Table.BilledAssignmentSegmentAssoc {
    public class SchemaDef {
        public const string TableOrViewName = "BilledAssignmentSegmentAssoc";


        #region Field Name Constants

        #region Used By Schema

        public const string FdBilledAssignmentGUID = "BilledAssignmentGUID";

        public const string FdSegmentGUID = "SegmentGUID";

        #endregion

        #endregion
    }

}
