/*
 * Names the WorkProjectRMPendingApprovalSource source and its two columns, ProjectGUID and
 * Total_Pending_Resource_Approval, in matching order in Fields and Field.
 */
namespace Unique.Lib.Model.Constant
{
	public static class WorkProjectRMPendingApprovalSource
	{
		public const string TableName = "WorkProjectRMPendingApprovalSource";
		public static readonly string[] Fields = { "ProjectGUID", "Total_Pending_Resource_Approval" };

		public static class Field
		{
			public const string ProjectGUID = "ProjectGUID";
			public const string Total_Pending_Resource_Approval = "Total_Pending_Resource_Approval";

		}
	}
}
