/*
 * Names the WorkProjectRMApproval source and its six columns as const strings. Fields and the
 * nested Field class give the same names in the same order.
 */
namespace Unique.Lib.Model.Constant
{
	public static class WorkProjectRMApproval
	{
		public const string TableName = "WorkProjectRMApproval";
		public static readonly string[] Fields = { "GUID", "WorkOrderProjectGUID", "ResourceManagerGUID", "Review_Date", "Approval_Status", "Notes" };

		public static class Field
		{
			public const string GUID = "GUID";
			public const string WorkOrderProjectGUID = "WorkOrderProjectGUID";
			public const string ResourceManagerGUID = "ResourceManagerGUID";
			public const string Review_Date = "Review_Date";
			public const string Approval_Status = "Approval_Status";
			public const string Notes = "Notes";

		}
	}
}
