/*
 * Names the ConfigurationPackage table and its fifteen columns, as an ordered array and as
 * matching named constants. The same fifteen strings, in the same order, form the tail of the
 * Fields arrays in ConfigurationPackageList, ConfigurationPackageListTotal and
 * ConfigurationPackageWoSiteOrgList. A column change here must therefore be copied there by hand.
 */
namespace Unique.Lib.Model.Constant
{
	public static class ConfigurationPackage
	{
		public const string TableName = "ConfigurationPackage";

		public static readonly string[] Fields = new string[] { "GUID", "Package_Name", "Package_Type", "Package_Action", "PackageCategoryGUID", "WorkFlowGUID", "Is_Private", "Limit_By_Site", "Limit_By_Organization", "Limit_By_Subscriber_Type", "Requires_Resource_Approval", "Require_File_Attachment", "File_Attachment_Note", "Description", "SortOrder" };

		public static class Field
		{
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
			/// <summary>
			/// Spelled SortOrder without an underscore, while ConfigurationPackageCategory uses
			/// Sort_Order; each constant holds its own table's spelling.
			/// </summary>
			public const string SortOrder = "SortOrder";
		}
	}
}
