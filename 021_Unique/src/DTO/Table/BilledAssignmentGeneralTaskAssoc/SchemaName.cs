/*
 * Turns the SchemaDef constants into column names for SQL text. Each builder returns the bare
 * column by default. With includeTableName true it returns the table name, a dot and the column,
 * with no quoting added.
 */
namespace Unique.DTO.Table.BilledAssignmentGeneralTaskAssoc {
    public class SchemaName {

        public string TableOrViewName() {

            return SchemaDef.TableOrViewName;
        }


        #region Full Name Builder methods

        
        /// <summary>
        /// With includeTableName true this gives
        /// "BilledAssignment_IU_General_Task_Main.BilledAssignmentGUID", for queries where joined tables
        /// share column names.
        /// </summary>
        public string FnBilledAssignmentGUID(bool includeTableName = false) {

            return includeTableName ? SchemaDef.TableOrViewName + "." + SchemaDef.FdBilledAssignmentGUID : SchemaDef.FdBilledAssignmentGUID;

        }


        /// <summary>
        /// FnGeneralTaskGUID(true) returns "BilledAssignment_IU_General_Task_Main.GeneralTaskGUID",
        /// and with the default false it returns "GeneralTaskGUID".
        /// </summary>
        public string FnGeneralTaskGUID(bool includeTableName = false) {

            return includeTableName ? SchemaDef.TableOrViewName + "." + SchemaDef.FdGeneralTaskGUID : SchemaDef.FdGeneralTaskGUID;

        }

        #endregion
        
    }
}
