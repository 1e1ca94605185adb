/*
 * Names the ConfigurationPackageListTotals table, plural unlike the class, and its seventeen
 * columns, as an ordered array and as matching named constants. Two total columns come first, then
 * the fifteen ConfigurationPackage columns in their order.
 */
namespace Unique.Lib.Model.Constant
{
	public static class ConfigurationPackageListTotal
	{
		public const string TableName = "ConfigurationPackageListTotals";

		/// <summary>
		/// Fields[0] is Total_One_Time_Cost and Fields[1] is Total_Recurring_Cost, so GUID is
		/// Fields[2]; Fields.Length is 17.
		/// </summary>
		public static readonly string[] Fields = new string[] { "Total_One_Time_Cost", "Total_Recurring_Cost", "GUID", "Package_Name", "Package_Type", "Package_Action", "PackageCategoryGUID", "WorkFlowGUID", "Is_Private", "Limit_By_Site", "Limit_By_Organization", "Limit_By_Subscriber_Type", "Requires_Resource_Approval", "Require_File_Attachment", "File_Attachment_Note", "Description", "SortOrder" };

		public static class Field
		{
			/// <summary>
			/// Only the two Total_ names differ from ConfigurationPackage. These strings include no
			/// Recurring_Cost or One_Time_Cost column of the kind ConfigurationPackageItemList has.
			/// </summary>
			public const string Total_One_Time_Cost = "Total_One_Time_Cost";
			public const string Total_Recurring_Cost = "Total_Recurring_Cost";
			public const string GUID = "GUID";
			public const string Package_Name = "Package_Name";
			public const string Package_Type = "Package_Type";
			public const string Package_Action = "Package_Action";
			public const string PackageCategoryGUID = "PackageCategoryGUID";
			public const string WorkFlowGUID = "WorkFlowGUID";
			public const string Is_Private = "Is_Private";
			public const string Limit_By_Site = "Limit_By_Site";
			public const string Limit_By_Organization = "Limit_By_Organization";
			public const string Limit_By_Subscriber_Type = "Limit_By_Subscriber_Type";
			public const string Requires_Resource_Approval = "Requires_Resource_Approval";
			public const string Require_File_Attachment = "Require_File_Attachment";
			public const string File_Attachment_Note = "File_Attachment_Note";
			public const string Description = "Description";
			public const string SortOrder = "SortOrder";
		}
	}
}
