// MetaGenerated
using Unique.Meta;
using Unique.DTO.NonTable;
namespace Unique.DTO.Table.WorkProjectRMApproval
{
    /// <summary>
    /// Returns WorkProjectRMApproval column names, either bare or, when includeTableName is true,
    /// prefixed with the table name and a dot. This class is the SchemaName type argument used by
    /// Query.GetHelper.
    /// </summary>
    public class SchemaName
    {
        /// <summary>
        /// Return the name of the table on view
        /// </summary>
        public string TableOrViewName()
        {
            return "WorkProjectRMApproval";
        }
        public string FnGUID(bool includeTableName = false)
        {
            // FnGUID() returns "GUID"; FnGUID(true) returns "WorkProjectRMApproval.GUID".
            var val = "GUID";
            if (includeTableName)
                val = "WorkProjectRMApproval" + "." + val;
            return val;
        }
        public string FnWorkOrderProjectGUID(bool includeTableName = false)
        {
            var val = "WorkOrderProjectGUID";
            if (includeTableName)
                val = "WorkProjectRMApproval" + "." + val;
            return val;
        }
        public string FnResourceManagerGUID(bool includeTableName = false)
        {
            var val = "ResourceManagerGUID";
            if (includeTableName)
                val = "WorkProjectRMApproval" + "." + val;
            return val;
        }
        public string FnReviewDate(bool includeTableName = false)
        {
            // Review_Date keeps its underscore: FnReviewDate(true) gives
            // "WorkProjectRMApproval.Review_Date".
            var val = "Review_Date";
            if (includeTableName)
                val = "WorkProjectRMApproval" + "." + val;
            return val;
        }
        public string FnApprovalStatus(bool includeTableName = false)
        {
            // Names the column read into the Byte property ApprovalStatus of DTOBasic. Apart from
            // the optional prefix, the string is the same either way.
            var val = "Approval_Status";
            if (includeTableName)
                val = "WorkProjectRMApproval" + "." + val;
            return val;
        }
        public string FnNotes(bool includeTableName = false)
        {
            var val = "Notes";
            if (includeTableName)
                val = "WorkProjectRMApproval" + "." + val;
            return val;
        }
    }
}
