/*
 * Names the WorkProjectRMApprovalAssoc source and its three columns, GUID, WorkPackageGUID and
 * RMApprovalGUID, in matching order in Fields and Field.
 */
namespace Unique.Lib.Model.Constant
{
	public static class WorkProjectRMApprovalAssoc
	{
		public const string TableName = "WorkProjectRMApprovalAssoc";
		public static readonly string[] Fields = { "GUID", "WorkPackageGUID", "RMApprovalGUID" };

		public static class Field
		{
			public const string GUID = "GUID";
			public const string WorkPackageGUID = "WorkPackageGUID";
			public const string RMApprovalGUID = "RMApprovalGUID";

		}
	}
}
