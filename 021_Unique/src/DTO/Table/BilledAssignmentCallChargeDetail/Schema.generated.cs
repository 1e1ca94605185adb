/*
 * Supplies the BilledAssignmentCallChargeDetail column names in two forms: as constants in
 * SchemaDef, and as SchemaName methods that can prefix the table name for a qualified reference.
 * SchemaName has no fields, so every instance returns the same strings.
 */
using Unique.Lib.NPoco;
namespace Unique.DTO.Table.BilledAssignmentCallChargeDetail {
    public class SchemaDef {
        public const string TableOrViewName = "BilledAssignmentCallChargeDetail";
        public const string FdCallRecordGUID = "CallRecordGUID";
        public const string FdBilledHistoryGUID = "BilledHistoryGUID";
        public const string FdCost = "Cost";
        public const string FdMissionFundedCost = "Mission_Funded_Cost";
    }
    public class SchemaName {

        /// <summary>
        /// With includeTableName set to true the result is the table name, a dot and the column
        /// name. For example, FnCallRecordGUID(true) gives
        /// "BilledAssignmentCallChargeDetail.CallRecordGUID". No brackets or quotes are added.
        /// </summary>
        public string FnCallRecordGUID(bool includeTableName = false) {
            var res = "CallRecordGUID";
            if (includeTableName) { 
                res = "BilledAssignmentCallChargeDetail" + "." + res;
            }
            return res;
        }
        public string FnBilledHistoryGUID(bool includeTableName = false) {
            var res = "BilledHistoryGUID";
            if (includeTableName) { 
                res = "BilledAssignmentCallChargeDetail" + "." + res;
            }
            return res;
        }
        public string FnCost(bool includeTableName = false) {
            var res = "Cost";
            if (includeTableName) { 
                res = "BilledAssignmentCallChargeDetail" + "." + res;
            }
            return res;
        }
        public string FnMissionFundedCost(bool includeTableName = false) {
            var res = "Mission_Funded_Cost";
            if (includeTableName) { 
                res = "BilledAssignmentCallChargeDetail" + "." + res;
            }
            return res;
        }
        /// <summary>
        /// Returns the same text as SchemaDef.TableOrViewName, so the two must change together.
        /// </summary>
        public string TableOrViewName() {
            return "BilledAssignmentCallChargeDetail";
        }
    }
}
