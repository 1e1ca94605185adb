/*
 * Names the ConfigurationPackageItems table (plural, unlike the class) and its six columns, as an
 * ordered array and as matching named constants. ConfigurationPackageItemList repeats these six
 * strings in this order after its own columns.
 */
namespace Unique.Lib.Model.Constant
{
	public static class ConfigurationPackageItem
	{
		public const string TableName = "ConfigurationPackageItems";

		public static readonly string[] Fields = new string[] { "GUID", "PackageGUID", "EquipmentServiceMainGUID", "EquipmentServiceItemGUID", "Quantity_Needed", "Sort_Position" };

		public static class Field
		{
			public const string GUID = "GUID";
			public const string PackageGUID = "PackageGUID";
			public const string EquipmentServiceMainGUID = "EquipmentServiceMainGUID";
			public const string EquipmentServiceItemGUID = "EquipmentServiceItemGUID";
			public const string Quantity_Needed = "Quantity_Needed";
			public const string Sort_Position = "Sort_Position";
		}
	}
}
