// MetaGenerated
namespace Unique.DTO.Table.WorkProjectRMApproval
{
    /// <summary>
    /// Struct of the programmed API's for WorkProjectRMApproval
    /// </summary>
    public class SchemaDef
    {
        /// <summary>
        /// Names of the WorkProjectRMApproval table and its columns. SchemaName and the DTOBasic
        /// Column attributes repeat them as literals, so a rename must be made everywhere they
        /// appear.
        /// </summary>
        public const string TableOrViewName = "WorkProjectRMApproval";
        public const string FdGUID = "GUID";
        public const string FdWorkOrderProjectGUID = "WorkOrderProjectGUID";
        public const string FdResourceManagerGUID = "ResourceManagerGUID";
        public const string FdReviewDate = "Review_Date";
        public const string FdApprovalStatus = "Approval_Status";
        public const string FdNotes = "Notes";
    }
}
