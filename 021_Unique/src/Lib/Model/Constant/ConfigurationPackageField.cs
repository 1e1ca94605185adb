/*
 * Names the ConfigurationPackageFields table, whose string is plural unlike the class, and its
 * eleven columns, as an ordered array and as matching named constants.
 */
namespace Unique.Lib.Model.Constant
{
	public static class ConfigurationPackageField
	{
		public const string TableName = "ConfigurationPackageFields";

		/// <summary>
		/// Fields[0] is GUID, Fields[1] is PackageGUID and Fields[10] is Help_Text.
		/// </summary>
		public static readonly string[] Fields = new string[] { "GUID", "PackageGUID", "Sort_Position", "Display_Name", "Field_Name", "Custom_Field_Name", "Availability", "WorkFlowCustomFieldGUID", "Textbox_Lines", "Required_Field", "Help_Text" };

		/// <summary>
		/// This class is nested inside ConfigurationPackageField, so a column is reached as
		/// ConfigurationPackageField.Field.Field_Name.
		/// </summary>
		public static class Field
		{
			public const string GUID = "GUID";
			public const string PackageGUID = "PackageGUID";
			public const string Sort_Position = "Sort_Position";
			public const string Display_Name = "Display_Name";
			public const string Field_Name = "Field_Name";
			public const string Custom_Field_Name = "Custom_Field_Name";
			public const string Availability = "Availability";
			public const string WorkFlowCustomFieldGUID = "WorkFlowCustomFieldGUID";
			public const string Textbox_Lines = "Textbox_Lines";
			public const string Required_Field = "Required_Field";
			public const string Help_Text = "Help_Text";
		}
	}
}
