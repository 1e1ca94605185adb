/*
 * Builds column names from SchemaDef, bare by default or table-qualified when includeTableName is
 * true. For example, FnHardwareGUID(true) gives "BilledAssignmentHardwareAssoc.HardwareGUID".
 */
namespace Unique.DTO.Table.BilledAssignmentHardwareAssoc {
    public class SchemaName {

        public string TableOrViewName() {

            return SchemaDef.TableOrViewName;
        }


        #region Full Name Builder methods

        
        /// <summary>
        /// The other association tables use this same bare column name, so a join between them
        /// needs the qualified form.
        /// </summary>
        public string FnBilledAssignmentGUID(bool includeTableName = false) {

            return includeTableName ? SchemaDef.TableOrViewName + "." + SchemaDef.FdBilledAssignmentGUID : SchemaDef.FdBilledAssignmentGUID;

        }


        public string FnHardwareGUID(bool includeTableName = false) {

            return includeTableName ? SchemaDef.TableOrViewName + "." + SchemaDef.FdHardwareGUID : SchemaDef.FdHardwareGUID;

        }

        #endregion
        
    }
}
