/*
 * Holds the ConfigurationPackageItemList view name and its column names as const strings, giving
 * SchemaName one spelling to read. Because const values are compiled into each caller, code in
 * another assembly keeps the old text after a change here until that code is rebuilt.
 */
namespace Unique.DTO.View.ConfigurationPackageItemList
{
  public class SchemaDef
  {
    /// <summary>
    /// SchemaName joins this value, a dot and a column name to form qualified names.
    /// </summary>
    public const string TableOrViewName = "ConfigurationPackageItemList";
    public const string FdRecurringCost = "Recurring_Cost";
    public const string FdOneTimeCost = "One_Time_Cost";
    public const string FdBillableCostTypeGUID = "BillableCostTypeGUID";
    public const string FdEquipmentName = "Equipment_Name";
    public const string FdInventoryPolicy = "Inventory_Policy";
    public const string FdIsServiceType = "Is_Service_Type";
    public const string FdAllowCostAdjustment = "Allow_Cost_Adjustment";
    public const string FdPartNameGUID = "PartNameGUID";
    public const string FdSiteGUID = "SiteGUID";
    public const string FdGUID = "GUID";
    public const string FdPackageGUID = "PackageGUID";
    public const string FdEquipmentServiceMainGUID = "EquipmentServiceMainGUID";
    public const string FdEquipmentServiceItemGUID = "EquipmentServiceItemGUID";
    public const string FdQuantityNeeded = "Quantity_Needed";
    public const string FdSortPosition = "Sort_Position";
  }
}
