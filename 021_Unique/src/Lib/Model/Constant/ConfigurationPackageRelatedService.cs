/*
 * Names the SchemaPortalConfigurationPackageRelatedServices table, whose string differs from the
 * class name, and its fourteen columns, as an ordered array and as matching named constants.
 */
namespace Unique.Lib.Model.Constant
{
	public static class ConfigurationPackageRelatedService
	{
		public const string TableName = "SchemaPortalConfigurationPackageRelatedServices";

		public static readonly string[] Fields = new string[] { "GUID", "PackageGUID", "Sort_Position", "Package_Name", "Vendor_Name", "Equipment_Or_Service_Type", "Equipment_or_Service_Name", "Part_Name", "Recurring_Cost", "ES_Misc_1", "ES_Misc_2", "ES_Misc_3", "ES_Misc_4", "ES_Misc_5" };

		public static class Field
		{
			public const string GUID = "GUID";
			public const string PackageGUID = "PackageGUID";
			public const string Sort_Position = "Sort_Position";
			public const string Package_Name = "Package_Name";
			public const string Vendor_Name = "Vendor_Name";
			public const string Equipment_Or_Service_Type = "Equipment_Or_Service_Type";
			/// <summary>
			/// This name has a lower-case "or", but Equipment_Or_Service_Type has "Or". Each
			/// constant copies its string exactly, so changing the case changes the string every
			/// caller uses.
			/// </summary>
			public const string Equipment_or_Service_Name = "Equipment_or_Service_Name";
			public const string Part_Name = "Part_Name";
			public const string Recurring_Cost = "Recurring_Cost";
			/// <summary>
			/// ES_Misc_1 to ES_Misc_5 occupy Fields[9] to Fields[13].
			/// </summary>
			public const string ES_Misc_1 = "ES_Misc_1";
			public const string ES_Misc_2 = "ES_Misc_2";
			public const string ES_Misc_3 = "ES_Misc_3";
			public const string ES_Misc_4 = "ES_Misc_4";
			public const string ES_Misc_5 = "ES_Misc_5";
		}
	}
}
