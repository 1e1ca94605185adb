/*
 * Names ConfigurationPackageItemList and its fifteen columns, as an ordered array and as matching
 * named constants. The array starts with nine columns of its own and ends with the six
 * ConfigurationPackageItem columns in their order.
 */
namespace Unique.Lib.Model.Constant
{
	public static class ConfigurationPackageItemList
	{
		public const string TableName = "ConfigurationPackageItemList";

		/// <summary>
		/// GUID sits at index 9, not 0: Fields[0] is Recurring_Cost, so code that takes the first
		/// entry as the key column would get a cost column here.
		/// </summary>
		public static readonly string[] Fields = new string[] { "Recurring_Cost", "One_Time_Cost", "BillableCostTypeGUID", "Equipment_Name", "Inventory_Policy", "Is_Service_Type", "Allow_Cost_Adjustment", "PartNameGUID", "SiteGUID", "GUID", "PackageGUID", "EquipmentServiceMainGUID", "EquipmentServiceItemGUID", "Quantity_Needed", "Sort_Position" };

		public static class Field
		{
			public const string Recurring_Cost = "Recurring_Cost";
			public const string One_Time_Cost = "One_Time_Cost";
			public const string BillableCostTypeGUID = "BillableCostTypeGUID";
			public const string Equipment_Name = "Equipment_Name";
			public const string Inventory_Policy = "Inventory_Policy";
			public const string Is_Service_Type = "Is_Service_Type";
			public const string Allow_Cost_Adjustment = "Allow_Cost_Adjustment";
			public const string PartNameGUID = "PartNameGUID";
			public const string SiteGUID = "SiteGUID";
			public const string GUID = "GUID";
			public const string PackageGUID = "PackageGUID";
			public const string EquipmentServiceMainGUID = "EquipmentServiceMainGUID";
			public const string EquipmentServiceItemGUID = "EquipmentServiceItemGUID";
			public const string Quantity_Needed = "Quantity_Needed";
			public const string Sort_Position = "Sort_Position";
		}
	}
}
