/*
 * Names ConfigurationPackageList and its twenty columns, as an ordered array and as matching named
 * constants. The first five are site, organization and category columns. The last fifteen repeat
 * the ConfigurationPackage columns in the same order, so a change there has to be copied here by
 * hand.
 */
namespace Unique.Lib.Model.Constant
{
	public static class ConfigurationPackageList
	{
		public const string TableName = "ConfigurationPackageList";

		/// <summary>
		/// Fields.Length is 20 and GUID is Fields[5]. Fields[0] is Site, so no key column can be
		/// assumed at the front.
		/// </summary>
		public static readonly string[] Fields = new string[] { "Site", "SiteGUID", "Organization", "OrganizationGUID", "Configuration_Package_Category", "GUID", "Package_Name", "Package_Type", "Package_Action", "PackageCategoryGUID", "WorkFlowGUID", "Is_Private", "Limit_By_Site", "Limit_By_Organization", "Limit_By_Subscriber_Type", "Requires_Resource_Approval", "Require_File_Attachment", "File_Attachment_Note", "Description", "SortOrder" };

		public static class Field
		{
			/// <summary>
			/// Site and SiteGUID are two distinct column strings, as are Organization and
			/// OrganizationGUID.
			/// </summary>
			public const string Site = "Site";
			public const string SiteGUID = "SiteGUID";
			public const string Organization = "Organization";
			public const string OrganizationGUID = "OrganizationGUID";
			public const string Configuration_Package_Category = "Configuration_Package_Category";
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
