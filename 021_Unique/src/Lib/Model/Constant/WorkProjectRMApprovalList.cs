/*
 * Names the WorkProjectRMApprovalList source and its 15 columns as const strings, with Fields and
 * the nested Field class in the same order. Besides the request, date, site, building,
 * organization and manager columns, it carries four totals.
 */
namespace Unique.Lib.Model.Constant
{
	public static class WorkProjectRMApprovalList
	{
		public const string TableName = "WorkProjectRMApprovalList";
		/// <summary>
		/// The four Total_ columns come last, in the order Approved, No_Approval_Needed, Pending,
		/// Rejected. Code that reads them by position depends on that order.
		/// </summary>
		public static readonly string[] Fields = { "GUID", "Request_Number", "Open_Date", "Close_Date", "SubscriberGUID", "SiteGUID", "Site", "Building_Name", "Organization_Name", "Resource_Manager", "ResourceManagerGUID", "Total_Approved", "Total_No_Approval_Needed", "Total_Pending", "Total_Rejected" };

		public static class Field
		{
			public const string GUID = "GUID";
			public const string Request_Number = "Request_Number";
			public const string Open_Date = "Open_Date";
			public const string Close_Date = "Close_Date";
			public const string SubscriberGUID = "SubscriberGUID";
			public const string SiteGUID = "SiteGUID";
			public const string Site = "Site";
			public const string Building_Name = "Building_Name";
			public const string Organization_Name = "Organization_Name";
			public const string Resource_Manager = "Resource_Manager";
			public const string ResourceManagerGUID = "ResourceManagerGUID";
			public const string Total_Approved = "Total_Approved";
			public const string Total_No_Approval_Needed = "Total_No_Approval_Needed";
			public const string Total_Pending = "Total_Pending";
			public const string Total_Rejected = "Total_Rejected";

		}
	}
}
