/*
 * Supplies the BilledAssignmentCallsBySiteAndOrganization column names in two forms. SchemaDef
 * holds const strings. SchemaName holds methods that return each column name, bare or prefixed
 * with the table name for joins and qualified references. SchemaName has no fields, so any
 * instance gives the same strings. Neither form is derived from the other or from the DTO
 * attributes, so a column rename must be made in every place.
 */
using Unique.Lib.NPoco;
namespace Unique.DTO.Table.BilledAssignmentCallsBySiteAndOrganization {
    public class SchemaDef {
        /// <summary>
        /// Const values are compiled into every calling assembly, so a changed name reaches a
        /// caller only once that caller is rebuilt.
        /// </summary>
        public const string TableOrViewName = "BilledAssignmentCallsBySiteAndOrganization";
        public const string FdGUID = "GUID";
        public const string FdBilledHistoryGUID = "BilledHistoryGUID";
        public const string FdSiteGUID = "SiteGUID";
        public const string FdOrgGUID = "OrgGUID";
        public const string FdCallType = "Call_Type";
        public const string FdTypeOfServiceGUID = "TypeOfServiceGUID";
        public const string FdTotalCost = "Total_Cost";
        public const string FdCallCount = "Call_Count";
        public const string FdTotalMinutes = "Total_Minutes";
        public const string FdMissionFundedCost = "Mission_Funded_Cost";
    }
    /// <summary>
    /// SchemaName is an instance class only so it can serve as a type argument. Creating one costs
    /// nothing, because it holds no state.
    /// </summary>
    public class SchemaName {

        /// <summary>
        /// With includeTableName set to true the result is the table, a dot and the column. For
        /// example, FnGUID(true) gives "BilledAssignmentCallsBySiteAndOrganization.GUID". Nothing
        /// is quoted or bracketed.
        /// </summary>
        public string FnGUID(bool includeTableName = false) {
            var res = "GUID";
            if (includeTableName) { 
                res = "BilledAssignmentCallsBySiteAndOrganization" + "." + res;
            }
            return res;
        }
        public string FnBilledHistoryGUID(bool includeTableName = false) {
            var res = "BilledHistoryGUID";
            if (includeTableName) { 
                res = "BilledAssignmentCallsBySiteAndOrganization" + "." + res;
            }
            return res;
        }
        public string FnSiteGUID(bool includeTableName = false) {
            var res = "SiteGUID";
            if (includeTableName) { 
                res = "BilledAssignmentCallsBySiteAndOrganization" + "." + res;
            }
            return res;
        }
        public string FnOrgGUID(bool includeTableName = false) {
            var res = "OrgGUID";
            if (includeTableName) { 
                res = "BilledAssignmentCallsBySiteAndOrganization" + "." + res;
            }
            return res;
        }
        /// <summary>
        /// Column names keep the underscores the method names drop. FnCallType returns "Call_Type",
        /// or "BilledAssignmentCallsBySiteAndOrganization.Call_Type" when qualified.
        /// </summary>
        public string FnCallType(bool includeTableName = false) {
            var res = "Call_Type";
            if (includeTableName) { 
                res = "BilledAssignmentCallsBySiteAndOrganization" + "." + res;
            }
            return res;
        }
        public string FnTypeOfServiceGUID(bool includeTableName = false) {
            var res = "TypeOfServiceGUID";
            if (includeTableName) { 
                res = "BilledAssignmentCallsBySiteAndOrganization" + "." + res;
            }
            return res;
        }
        /// <summary>
        /// FnTotalCost returns "Total_Cost". Its qualified form is
        /// "BilledAssignmentCallsBySiteAndOrganization.Total_Cost".
        /// </summary>
        public string FnTotalCost(bool includeTableName = false) {
            var res = "Total_Cost";
            if (includeTableName) { 
                res = "BilledAssignmentCallsBySiteAndOrganization" + "." + res;
            }
            return res;
        }
        public string FnCallCount(bool includeTableName = false) {
            var res = "Call_Count";
            if (includeTableName) { 
                res = "BilledAssignmentCallsBySiteAndOrganization" + "." + res;
            }
            return res;
        }
        public string FnTotalMinutes(bool includeTableName = false) {
            var res = "Total_Minutes";
            if (includeTableName) { 
                res = "BilledAssignmentCallsBySiteAndOrganization" + "." + res;
            }
            return res;
        }
        public string FnMissionFundedCost(bool includeTableName = false) {
            var res = "Mission_Funded_Cost";
            if (includeTableName) { 
                res = "BilledAssignmentCallsBySiteAndOrganization" + "." + res;
            }
            return res;
        }
        /// <summary>
        /// Returns the same text as SchemaDef.TableOrViewName, so the two must change together.
        /// </summary>
        public string TableOrViewName() {
            return "BilledAssignmentCallsBySiteAndOrganization";
        }
    }
}
