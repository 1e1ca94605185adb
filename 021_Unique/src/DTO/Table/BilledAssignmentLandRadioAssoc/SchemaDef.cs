/*
 * Fixes the table name and both column names as constants, matching DTOBasic's attributes;
 * SchemaName builds its names from them.
 */
namespace Unique.DTO.Table.BilledAssignmentLandRadioAssoc {
    public class SchemaDef {
        public const string TableOrViewName = "BilledAssignmentLandRadioAssoc";


        #region Field Name Constants

        #region Used By Schema

        public const string FdBilledAssignmentGUID = "BilledAssignmentGUID";

        public const string FdLandRadioGUID = "LandRadioGUID";

        #endregion

        #endregion
    }

}
