/*
 * Keeps the name of one database view and two of its column names as string constants in
 * SchemaDef. SchemaName returns each name either bare or prefixed with the view name and a dot.
 */
using Unique.Utilities.DTO.Reflection;

namespace Unique.DTO.View.WorkProjectRMPendingApprovalSource
{
    /** WorkProjectRMPendingApprovalSource **/

    /// <summary>
    /// Schema definition
    /// </summary>
    public class SchemaDef
    {
        public const string TableOrViewName = "WorkProjectRMPendingApprovalSource";
        public const string FdProjectGUID = "ProjectGUID";
        public const string FdTotalPendingResourceApproval = "Total_Pending_Resource_Approval";

        public SchemaDef()
        {
        }
    }

    /// <summary>
    /// Schema name builder
    /// </summary>
    public class SchemaName
    {

        public string TableOrViewName()
        {
            return SchemaDef.TableOrViewName;
        }


        /// <summary>
        /// With includeTableName true this returns
        /// "WorkProjectRMPendingApprovalSource.ProjectGUID"; with the default false it returns
        /// "ProjectGUID".
        /// </summary>
        public string FnProjectGUID(bool includeTableName = false)
        {
            var sf = SchemaDef.FdProjectGUID;
            if (includeTableName)
            {
                sf = SchemaDef.TableOrViewName + "." + sf;
            }

            return sf;
        }


        /// <summary>
        /// Uses the same pattern with the underscored column name, giving
        /// "Total_Pending_Resource_Approval" or
        /// "WorkProjectRMPendingApprovalSource.Total_Pending_Resource_Approval".
        /// </summary>
        public string FnTotalPendingResourceApproval(bool includeTableName = false)
        {
            var sf = SchemaDef.FdTotalPendingResourceApproval;
            if (includeTableName)
            {
                sf = SchemaDef.TableOrViewName + "." + sf;
            }

            return sf;
        }
    }
}
