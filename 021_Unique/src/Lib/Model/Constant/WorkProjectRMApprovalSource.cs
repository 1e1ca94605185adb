/*
 * Names the WorkProjectRMApprovalSource source and its four columns in matching order in Fields
 * and Field. Its first column is ProjectGUID, not GUID.
 */
namespace Unique.Lib.Model.Constant
{
	public static class WorkProjectRMApprovalSource
	{
		public const string TableName = "WorkProjectRMApprovalSource";
		public static readonly string[] Fields = { "ProjectGUID", "Requires_RM_Approval", "Total_Packages", "RM_Approval_Status" };

		public static class Field
		{
			public const string ProjectGUID = "ProjectGUID";
			public const string Requires_RM_Approval = "Requires_RM_Approval";
			public const string Total_Packages = "Total_Packages";
			public const string RM_Approval_Status = "RM_Approval_Status";

		}
	}
}
