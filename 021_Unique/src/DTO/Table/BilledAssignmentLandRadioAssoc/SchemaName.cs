/*
 * Builds bare or table-qualified column names from SchemaDef. For example, FnLandRadioGUID(true)
 * gives "BilledAssignmentLandRadioAssoc.LandRadioGUID" and FnLandRadioGUID() gives
 * "LandRadioGUID".
 */
namespace Unique.DTO.Table.BilledAssignmentLandRadioAssoc {
    public class SchemaName {

        public string TableOrViewName() {

            return SchemaDef.TableOrViewName;
        }


        #region Full Name Builder methods

        
        /// <summary>
        /// This bare name also exists in the sibling association tables, so joins must use the
        /// qualified form.
        /// </summary>
        public string FnBilledAssignmentGUID(bool includeTableName = false) {

            return includeTableName ? SchemaDef.TableOrViewName + "." + SchemaDef.FdBilledAssignmentGUID : SchemaDef.FdBilledAssignmentGUID;

        }


        public string FnLandRadioGUID(bool includeTableName = false) {

            return includeTableName ? SchemaDef.TableOrViewName + "." + SchemaDef.FdLandRadioGUID : SchemaDef.FdLandRadioGUID;

        }

        #endregion
        
    }
}
