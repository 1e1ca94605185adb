// MetaGenerated
namespace Unique.DTO.Table.WorkProjectRMApprovalAssoc
{
    /// <summary>
    /// Struct of the programmed API's for WorkProjectRMApprovalAssoc
    /// </summary>
    public class SchemaDef
    {
        /// <summary>
        /// These constants are inlined into callers at compile time. Keep them equal to the
        /// SchemaName values, and rebuild callers after a change.
        /// </summary>
        public const string TableOrViewName = "WorkProjectRMApprovalAssoc";
        public const string FdGUID = "GUID";
        public const string FdWorkPackageGUID = "WorkPackageGUID";
        public const string FdRMApprovalGUID = "RMApprovalGUID";
    }
}
