/*
 * Supplies the BilledAssignmentCallsBySiteOrganizationAndExtension column names in two forms.
 * SchemaDef holds const strings. SchemaName holds methods that return each column name, bare or
 * prefixed with the table name. SchemaName has no fields, so every instance returns the same text.
 * Neither form is derived from the other or from the DTO attributes, so renaming a column means
 * editing the constants, the methods and the DTO attributes together.
 */
using Unique.Lib.NPoco;
namespace Unique.DTO.Table.BilledAssignmentCallsBySiteOrganizationAndExtension {
    public class SchemaDef {
        /// <summary>
        /// Const values are compiled into every calling assembly, so a changed name reaches a
        /// caller only once that caller is rebuilt.
        /// </summary>
        public const string TableOrViewName = "BilledAssignmentCallsBySiteOrganizationAndExtension";
        public const string FdGUID = "GUID";
        public const string FdBilledHistoryGUID = "BilledHistoryGUID";
        public const string FdSiteGUID = "SiteGUID";
        public const string FdOrgGUID = "OrgGUID";
        public const string FdDirectoryNumber = "Directory_Number";
        public const string FdCallType = "Call_Type";
        public const string FdTypeOfServiceGUID = "TypeOfServiceGUID";
        public const string FdTotalCost = "Total_Cost";
        public const string FdCallCount = "Call_Count";
        public const string FdTotalMinutes = "Total_Minutes";
        public const string FdMissionFundedCost = "Mission_Funded_Cost";
    }
    /// <summary>
    /// SchemaName holds no state. It exists so it can be passed as a type argument, so creating an
    /// instance costs nothing.
    /// </summary>
    public class SchemaName {

        /// <summary>
        /// With includeTableName set to true the result is the table, a dot and the column. For
        /// example, FnGUID(true) gives "BilledAssignmentCallsBySiteOrganizationAndExtension.GUID".
        /// The name is not quoted or bracketed.
        /// </summary>
        public string FnGUID(bool includeTableName = false) {
            var res = "GUID";
            if (includeTableName) { 
                res = "BilledAssignmentCallsBySiteOrganizationAndExtension" + "." + res;
            }
            return res;
        }
        public string FnBilledHistoryGUID(bool includeTableName = false) {
            var res = "BilledHistoryGUID";
            if (includeTableName) { 
                res = "BilledAssignmentCallsBySiteOrganizationAndExtension" + "." + res;
            }
            return res;
        }
        public string FnSiteGUID(bool includeTableName = false) {
            var res = "SiteGUID";
            if (includeTableName) { 
                res = "BilledAssignmentCallsBySiteOrganizationAndExtension" + "." + res;
            }
            return res;
        }
        public string FnOrgGUID(bool includeTableName = false) {
            var res = "OrgGUID";
            if (includeTableName) { 
                res = "BilledAssignmentCallsBySiteOrganizationAndExtension" + "." + res;
            }
            return res;
        }
        /// <summary>
        /// Column names keep the underscores the method names drop. FnDirectoryNumber returns
        /// "Directory_Number", or
        /// "BilledAssignmentCallsBySiteOrganizationAndExtension.Directory_Number" when qualified.
        /// </summary>
        public string FnDirectoryNumber(bool includeTableName = false) {
            var res = "Directory_Number";
            if (includeTableName) { 
                res = "BilledAssignmentCallsBySiteOrganizationAndExtension" + "." + res;
            }
            return res;
        }
        public string FnCallType(bool includeTableName = false) {
            var res = "Call_Type";
            if (includeTableName) { 
                res = "BilledAssignmentCallsBySiteOrganizationAndExtension" + "." + res;
            }
            return res;
        }
        public string FnTypeOfServiceGUID(bool includeTableName = false) {
            var res = "TypeOfServiceGUID";
            if (includeTableName) { 
                res = "BilledAssignmentCallsBySiteOrganizationAndExtension" + "." + res;
            }
            return res;
        }
        /// <summary>
        /// FnTotalCost returns "Total_Cost", not "TotalCost". Code that builds a column name from
        /// the property name would get it wrong.
        /// </summary>
        public string FnTotalCost(bool includeTableName = false) {
            var res = "Total_Cost";
            if (includeTableName) { 
                res = "BilledAssignmentCallsBySiteOrganizationAndExtension" + "." + res;
            }
            return res;
        }
        public string FnCallCount(bool includeTableName = false) {
            var res = "Call_Count";
            if (includeTableName) { 
                res = "BilledAssignmentCallsBySiteOrganizationAndExtension" + "." + res;
            }
            return res;
        }
        public string FnTotalMinutes(bool includeTableName = false) {
            var res = "Total_Minutes";
            if (includeTableName) { 
                res = "BilledAssignmentCallsBySiteOrganizationAndExtension" + "." + res;
            }
            return res;
        }
        /// <summary>
        /// FnMissionFundedCost returns "Mission_Funded_Cost". Its qualified form is
        /// "BilledAssignmentCallsBySiteOrganizationAndExtension.Mission_Funded_Cost".
        /// </summary>
        public string FnMissionFundedCost(bool includeTableName = false) {
            var res = "Mission_Funded_Cost";
            if (includeTableName) { 
                res = "BilledAssignmentCallsBySiteOrganizationAndExtension" + "." + res;
            }
            return res;
        }
        /// <summary>
        /// Returns the same text as SchemaDef.TableOrViewName, so the two must change together.
        /// </summary>
        public string TableOrViewName() {
            return "BilledAssignmentCallsBySiteOrganizationAndExtension";
        }
    }
}
