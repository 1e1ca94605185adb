/*
 * Supplies the name WorkProjectFullApprovalStatusTCO and its 34 column names as string constants,
 * so code that builds queries or reads rows for that source can use them instead of retyping
 * literals. The Fields array and the nested Field class hold the same 34 names in the same order.
 * A caller can loop over every column through Fields or pick one column by name through Field. The
 * values are const, so they are copied into each calling assembly at compile time, and a change
 * here reaches that assembly only after it is rebuilt.
 */
namespace Unique.Lib.Model.Constant
{
	public static class WorkProjectFullApprovalStatusTCO
	{
		public const string TableName = "WorkProjectFullApprovalStatusTCO";
		/// <summary>
		/// Any caller that matches columns by index depends on this order, which follows the Field
		/// constants exactly. readonly fixes only the array reference, so every caller shares one
		/// array whose elements remain writable.
		/// </summary>
		public static readonly string[] Fields = { "GUID", "Site", "General_Order_Number", "Order_Number", "OrderGUID", "Resource_Approval_Status", "Resource_Notes", "Package_Name", "Organization", "Building", "TCOGuid", "Open_Date", "Close_Date", "SubscriberGUID", "Subscriber_Name", "SiteGUID", "OrganizationGUID", "BuildingGUID", "General_Order_Miscellaneous_1", "General_Order_Miscellaneous_2", "General_Order_Miscellaneous_3", "General_Order_Miscellaneous_4", "General_Order_Miscellaneous_5", "General_Order_Miscellaneous_6", "General_Order_Miscellaneous_7", "General_Order_Miscellaneous_8", "General_Order_Miscellaneous_9", "General_Order_Miscellaneous_10", "General_Order_Date_1", "General_Order_Date_2", "General_Order_Date_3", "General_Order_Date_4", "General_Order_Date_5", "ResourceManagerGUID" };

		/// <summary>
		/// Each constant's value equals its own identifier. Renaming a constant without changing
		/// its string, or the reverse, makes the two disagree.
		/// </summary>
		public static class Field
		{
			public const string GUID = "GUID";
			public const string Site = "Site";
			public const string General_Order_Number = "General_Order_Number";
			public const string Order_Number = "Order_Number";
			public const string OrderGUID = "OrderGUID";
			public const string Resource_Approval_Status = "Resource_Approval_Status";
			public const string Resource_Notes = "Resource_Notes";
			public const string Package_Name = "Package_Name";
			public const string Organization = "Organization";
			public const string Building = "Building";
			public const string TCOGuid = "TCOGuid";
			public const string Open_Date = "Open_Date";
			public const string Close_Date = "Close_Date";
			public const string SubscriberGUID = "SubscriberGUID";
			public const string Subscriber_Name = "Subscriber_Name";
			public const string SiteGUID = "SiteGUID";
			public const string OrganizationGUID = "OrganizationGUID";
			public const string BuildingGUID = "BuildingGUID";
			public const string General_Order_Miscellaneous_1 = "General_Order_Miscellaneous_1";
			public const string General_Order_Miscellaneous_2 = "General_Order_Miscellaneous_2";
			public const string General_Order_Miscellaneous_3 = "General_Order_Miscellaneous_3";
			public const string General_Order_Miscellaneous_4 = "General_Order_Miscellaneous_4";
			public const string General_Order_Miscellaneous_5 = "General_Order_Miscellaneous_5";
			public const string General_Order_Miscellaneous_6 = "General_Order_Miscellaneous_6";
			public const string General_Order_Miscellaneous_7 = "General_Order_Miscellaneous_7";
			public const string General_Order_Miscellaneous_8 = "General_Order_Miscellaneous_8";
			public const string General_Order_Miscellaneous_9 = "General_Order_Miscellaneous_9";
			public const string General_Order_Miscellaneous_10 = "General_Order_Miscellaneous_10";
			public const string General_Order_Date_1 = "General_Order_Date_1";
			public const string General_Order_Date_2 = "General_Order_Date_2";
			public const string General_Order_Date_3 = "General_Order_Date_3";
			public const string General_Order_Date_4 = "General_Order_Date_4";
			public const string General_Order_Date_5 = "General_Order_Date_5";
			public const string ResourceManagerGUID = "ResourceManagerGUID";

		}
	}
}
