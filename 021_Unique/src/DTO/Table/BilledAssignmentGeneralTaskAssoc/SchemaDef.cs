/*
 * Holds the table name and the two column names as compile-time constants, from which SchemaName
 * builds every bare or table-qualified name.
 */
namespace Unique.DTO.Table.BilledAssignmentGeneralTaskAssoc {
    public class SchemaDef {
        public const string TableOrViewName = "BilledAssignment_IU_General_Task_Main";


        #region Field Name Constants

        #region Used By Schema

        public const string FdBilledAssignmentGUID = "BilledAssignmentGUID";

        public const string FdGeneralTaskGUID = "GeneralTaskGUID";

        #endregion

        #endregion
    }

}
