// MetaGenerated
using Unique.Meta;
using Unique.DTO.NonTable;
namespace Unique.DTO.Table.WorkProjectRMApprovalAssoc
{
    /// <summary>
    /// Returns the three WorkProjectRMApprovalAssoc column names, with a
    /// "WorkProjectRMApprovalAssoc." prefix only when includeTableName is true. The two columns
    /// besides GUID are non-nullable Guid properties in DTOBasic.
    /// </summary>
    public class SchemaName
    {
        /// <summary>
        /// Return the name of the table on view
        /// </summary>
        public string TableOrViewName()
        {
            return "WorkProjectRMApprovalAssoc";
        }
        public string FnGUID(bool includeTableName = false)
        {
            var val = "GUID";
            if (includeTableName)
                val = "WorkProjectRMApprovalAssoc" + "." + val;
            return val;
        }
        public string FnWorkPackageGUID(bool includeTableName = false)
        {
            // FnWorkPackageGUID(true) gives "WorkProjectRMApprovalAssoc.WorkPackageGUID".
            var val = "WorkPackageGUID";
            if (includeTableName)
                val = "WorkProjectRMApprovalAssoc" + "." + val;
            return val;
        }
        public string FnRMApprovalGUID(bool includeTableName = false)
        {
            // FnRMApprovalGUID() gives "RMApprovalGUID", the column that IsMatch compares last.
            var val = "RMApprovalGUID";
            if (includeTableName)
                val = "WorkProjectRMApprovalAssoc" + "." + val;
            return val;
        }
    }
}
