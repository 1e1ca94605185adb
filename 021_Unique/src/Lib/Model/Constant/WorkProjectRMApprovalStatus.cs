/*
 * Names the WorkProjectRMApprovalStatus source and its 13 columns as const strings, with Fields
 * and the nested Field class in the same order.
 */
namespace Unique.Lib.Model.Constant
{
	public static class WorkProjectRMApprovalStatus
	{
		public const string TableName = "WorkProjectRMApprovalStatus";
		/// <summary>
		/// Most of these names also appear in WorkProjectRMApprovalList, but the order differs.
		/// Here ResourceManagerGUID and Resource_Manager come right after SubscriberGUID, and the
		/// list ends with Project_Approval_Notes and Project_Approval_Status instead of totals. The
		/// two arrays therefore cannot stand in for each other in positional reads.
		/// </summary>
		public static readonly string[] Fields = { "GUID", "Request_Number", "Open_Date", "Close_Date", "SubscriberGUID", "ResourceManagerGUID", "Resource_Manager", "SiteGUID", "Site", "Building_Name", "Organization_Name", "Project_Approval_Notes", "Project_Approval_Status" };

		public static class Field
		{
			public const string GUID = "GUID";
			public const string Request_Number = "Request_Number";
			public const string Open_Date = "Open_Date";
			public const string Close_Date = "Close_Date";
			public const string SubscriberGUID = "SubscriberGUID";
			public const string ResourceManagerGUID = "ResourceManagerGUID";
			public const string Resource_Manager = "Resource_Manager";
			public const string SiteGUID = "SiteGUID";
			public const string Site = "Site";
			public const string Building_Name = "Building_Name";
			public const string Organization_Name = "Organization_Name";
			public const string Project_Approval_Notes = "Project_Approval_Notes";
			public const string Project_Approval_Status = "Project_Approval_Status";

		}
	}
}
