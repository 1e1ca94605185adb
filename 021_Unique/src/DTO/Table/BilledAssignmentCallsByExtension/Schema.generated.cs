/*
 * Supplies the BilledAssignmentCallsByExtension column names in two forms. SchemaDef holds them as
 * const strings. SchemaName holds them as methods that return the bare column name or, on request,
 * a name prefixed with the table. SchemaName has no fields, so any instance gives the same
 * results, and the two forms must be kept in step by hand.
 */
using Unique.Lib.NPoco;
namespace Unique.DTO.Table.BilledAssignmentCallsByExtension {
    public class SchemaDef {
        /// <summary>
        /// Const values are compiled into every calling assembly, so a changed name reaches a
        /// caller only once that caller is rebuilt.
        /// </summary>
        public const string TableOrViewName = "BilledAssignmentCallsByExtension";
        public const string FdGUID = "GUID";
        public const string FdBilledHistoryGUID = "BilledHistoryGUID";
        public const string FdDirectoryNumber = "Directory_Number";
        public const string FdCost = "Cost";
        public const string FdCallCount = "Call_Count";
        public const string FdTotalMinutes = "Total_Minutes";
        public const string FdMissionFundedCost = "Mission_Funded_Cost";
    }
    public class SchemaName {

        /// <summary>
        /// With includeTableName set to true the result is the table, a dot and the column. For
        /// example, FnGUID(true) gives "BilledAssignmentCallsByExtension.GUID". No brackets or
        /// quotes are added.
        /// </summary>
        public string FnGUID(bool includeTableName = false) {
            var res = "GUID";
            if (includeTableName) { 
                res = "BilledAssignmentCallsByExtension" + "." + res;
            }
            return res;
        }
        public string FnBilledHistoryGUID(bool includeTableName = false) {
            var res = "BilledHistoryGUID";
            if (includeTableName) { 
                res = "BilledAssignmentCallsByExtension" + "." + res;
            }
            return res;
        }
        /// <summary>
        /// Column names keep the underscores the method names drop. FnDirectoryNumber returns
        /// "Directory_Number", or "BilledAssignmentCallsByExtension.Directory_Number" when
        /// qualified.
        /// </summary>
        public string FnDirectoryNumber(bool includeTableName = false) {
            var res = "Directory_Number";
            if (includeTableName) { 
                res = "BilledAssignmentCallsByExtension" + "." + res;
            }
            return res;
        }
        public string FnCost(bool includeTableName = false) {
            var res = "Cost";
            if (includeTableName) { 
                res = "BilledAssignmentCallsByExtension" + "." + res;
            }
            return res;
        }
        public string FnCallCount(bool includeTableName = false) {
            var res = "Call_Count";
            if (includeTableName) { 
                res = "BilledAssignmentCallsByExtension" + "." + res;
            }
            return res;
        }
        public string FnTotalMinutes(bool includeTableName = false) {
            var res = "Total_Minutes";
            if (includeTableName) { 
                res = "BilledAssignmentCallsByExtension" + "." + res;
            }
            return res;
        }
        public string FnMissionFundedCost(bool includeTableName = false) {
            var res = "Mission_Funded_Cost";
            if (includeTableName) { 
                res = "BilledAssignmentCallsByExtension" + "." + res;
            }
            return res;
        }
        /// <summary>
        /// Returns the same text as SchemaDef.TableOrViewName, so the two must change together.
        /// </summary>
        public string TableOrViewName() {
            return "BilledAssignmentCallsByExtension";
        }
    }
}
