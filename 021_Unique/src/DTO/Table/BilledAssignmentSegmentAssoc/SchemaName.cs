/*
 * Builds column names from SchemaDef, bare or table-qualified. For example, FnSegmentGUID(true)
 * gives "BilledAssignmentSegmentAssoc.SegmentGUID" and FnSegmentGUID() gives "SegmentGUID".
 */
namespace Unique.DTO.Table.BilledAssignmentSegmentAssoc {
    public class SchemaName {

        public string TableOrViewName() {

            return SchemaDef.TableOrViewName;
        }


        #region Full Name Builder methods

        
        /// <summary>
        /// The sibling association tables share this bare name, so a join between them needs the
        /// qualified form.
        /// </summary>
        public string FnBilledAssignmentGUID(bool includeTableName = false) {

            return includeTableName ? SchemaDef.TableOrViewName + "." + SchemaDef.FdBilledAssignmentGUID : SchemaDef.FdBilledAssignmentGUID;

        }


        public string FnSegmentGUID(bool includeTableName = false) {

            return includeTableName ? SchemaDef.TableOrViewName + "." + SchemaDef.FdSegmentGUID : SchemaDef.FdSegmentGUID;

        }

        #endregion
        
    }
}
