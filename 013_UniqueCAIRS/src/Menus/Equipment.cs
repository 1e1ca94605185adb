/*
 * Defines the Equipment menu under the Inventory parent, offering list views over equipment and
 * services, their types, stock levels, warehouses and technicians. The constructor sets the menu's
 * keys and display settings; AddViewListItems then registers each view and calls DoSecurityLimits
 * and DoSearchGroup with that view's caption as the key. DoSearchGroup gives six of those captions
 * a default filter that adds Is_Service_Type = False to whatever AddGroupsToSearchGroup supplies.
 * Every other caption goes to the base class.
 */
using System;

using Unique.Meta.MetaSearch;

namespace Unique.CAIRS.Menus
{
    public class Equipment : MenuBase
    {
        /// <summary>
        /// Both keys hold the same text, and both go to the base constructor as the menu's meta and
        /// database keys.
        /// </summary>
        public const string SharedMetaKey = "Equipment";
        public const string SharedDbKey = "Equipment";

        public Equipment()
            : base(SharedMetaKey, SharedDbKey)
        {
            // Names the table schema the menu treats as its primary source; the first view
            // registered below uses the same name as its last text argument.
            PrimaryTableSchemaKey = "EquipmentServiceMain";

            Description = "Manage the equipment types as well as individual pieces of equipment including one-time cost, recurring cost, type of service, etc.";
            ControlKey = "Views";
            ParentKey = "Inventory";
        }

        public override void AddViewListItems()
        {
            // The caption in the first argument is also the lookup key for DoSecurityLimits and
            // DoSearchGroup. If a caption here is edited without editing the matching case label
            // in DoSearchGroup, that view silently loses its default filter.
            AddViewListItem("Equipment or Service", "EquipmentServiceMain.List", "Actions.EquipmentServiceMain.LIST", "EquipmentServiceMain", DoSecurityLimits("Equipment or Service"), DoSearchGroup("Equipment or Service"));
            AddViewListItem("Equipment or Service Flat List Dynamic", "EquipmentServiceFlatList.List.ByDynamic", "EquipmentServiceFlatList.LIST", "EquipmentServiceFlatListDynamic", DoSecurityLimits("Equipment or Service Flat List Dynamic"), DoSearchGroup("Equipment or Service Flat List Dynamic"));
            AddViewListItem("Equipment or Service Type", "EquipmentServiceType.List", "EquipmentServiceType.LIST", "Equipment_Service_Type", DoSecurityLimits("Equipment or Service Type"), DoSearchGroup("Equipment or Service Type"));
            AddViewListItem("Equipment or Service Summary List Dynamic", "EquipmentServiceSummaryList.ListDynamic", "EquipmentServiceSummaryList.LIST", "EquipmentServiceSummaryListDynamic", DoSecurityLimits("Equipment or Service Summary List Dynamic"), DoSearchGroup("Equipment or Service Summary List Dynamic"));
            // The three safety-stock views share the EquipmentAndServiceSafetyStock.List prefix
            // and differ only in suffix and list key. Each still has its own caption, so each gets
            // its own security and search lookup.
            AddViewListItem("Equipment And Services Below Low Safety Stock", "EquipmentAndServiceSafetyStock.List.BelowLowLevel", "EquipmentAndServiceBySafetyStock.LIST.BelowLowSafetyStockLevel", "EquipmentAndServicesBelowLowSafetyStock", DoSecurityLimits("Equipment And Services Below Low Safety Stock"), DoSearchGroup("Equipment And Services Below Low Safety Stock"));
            AddViewListItem("Equipment And Services Below Medium Safety Stock", "EquipmentAndServiceSafetyStock.List.BelowMediumLevel", "EquipmentAndServiceBySafetyStock.LIST.BelowMediumSafetyStockLevel", "EquipmentAndServicesBelowMediumSafetyStock", DoSecurityLimits("Equipment And Services Below Medium Safety Stock"), DoSearchGroup("Equipment And Services Below Medium Safety Stock"));
            AddViewListItem("Equipment And Services By Total Available", "EquipmentAndServiceSafetyStock.List.TotalQuantityAvailable", "EquipmentAndServiceBySafetyStock.LIST.ByTotalAvailable", "EquipmentAndServicesByTotalAvailable", DoSecurityLimits("Equipment And Services By Total Available"), DoSearchGroup("Equipment And Services By Total Available"));
            AddViewListItem("Type Of Service", "TypeOfService.List", "TypeOfService.LIST", "TypeOfService", DoSecurityLimits("Type Of Service"), DoSearchGroup("Type Of Service"));
            AddViewListItem("Equipment Report Category", "EquipmentReportCategory.List", "EquipmentReportCategory.LIST", "EquipmentReportCategory", DoSecurityLimits("Equipment Report Category"), DoSearchGroup("Equipment Report Category"));
            // Warehouse, Technician, Type Of Service, Equipment Report Category and the plain
            // Equipment or Service view have no case in DoSearchGroup, so their filter comes
            // wholly from the base implementation.
            AddViewListItem("Warehouse", "Warehouse.List", "Warehouse.LIST", "Warehouse", DoSecurityLimits("Warehouse"), DoSearchGroup("Warehouse"));
            AddViewListItem("Technician", "Technician.List", "Technician.LIST", "Technician", DoSecurityLimits("Technician"), DoSearchGroup("Technician"));
        }

        /// <summary>
        /// Builds the default filter for a view, chosen by caption. For a matched caption it
        /// creates a group with the " AND " connector and takes its nested groups from
        /// AddGroupsToSearchGroup for the same key. It then adds one item requiring Is_Service_Type
        /// to equal the Boolean text False. For example, "Equipment And Services Below Low Safety
        /// Stock" yields the base's nested groups together with Is_Service_Type = False.
        /// </summary>
        internal override Group DoSearchGroup(string key)
        {
            switch (key)
            {
                case "Equipment or Service Flat List Dynamic":
                    Group egFlatList = new Group(" AND ");
                    egFlatList.Groups = AddGroupsToSearchGroup(key);
                    // Table, Caption and the compare fields stay empty; the field, operator, value
                    // and data type carry the condition. IsNull false means the value is compared
                    // rather than tested for null.
                    egFlatList.AddItem(new Item { Table = "", Field = "Is_Service_Type", Caption = "", SearchType = "=", IsNull = false, Value = "False", DisplayValue = "", DataType = "Boolean", CompareTable = "", CompareField = "" });
                    return egFlatList;

                case "Equipment or Service Type":
                    Group egType = new Group(" AND ");
                    egType.Groups = AddGroupsToSearchGroup(key);
                    egType.AddItem(new Item { Table = "", Field = "Is_Service_Type", Caption = "", SearchType = "=", IsNull = false, Value = "False", DisplayValue = "", DataType = "Boolean", CompareTable = "", CompareField = "" });
                    return egType;

                case "Equipment or Service Summary List Dynamic":
                    Group egSummaryList = new Group(" AND ");
                    egSummaryList.Groups = AddGroupsToSearchGroup(key);
                    egSummaryList.AddItem(new Item { Table = "", Field = "Is_Service_Type", Caption = "", SearchType = "=", IsNull = false, Value = "False", DisplayValue = "", DataType = "Boolean", CompareTable = "", CompareField = "" });
                    return egSummaryList;

                case "Equipment And Services Below Low Safety Stock":
                    Group egAServicesLow = new Group(" AND ");
                    egAServicesLow.Groups = AddGroupsToSearchGroup(key);
                    egAServicesLow.AddItem(new Item { Table = "", Field = "Is_Service_Type", Caption = "", SearchType = "=", IsNull = false, Value = "False", DisplayValue = "", DataType = "Boolean", CompareTable = "", CompareField = "" });
                    return egAServicesLow;

                case "Equipment And Services Below Medium Safety Stock":
                    Group egAServicesMedium = new Group(" AND ");
                    egAServicesMedium.Groups = AddGroupsToSearchGroup(key);
                    egAServicesMedium.AddItem(new Item { Table = "", Field = "Is_Service_Type", Caption = "", SearchType = "=", IsNull = false, Value = "False", DisplayValue = "", DataType = "Boolean", CompareTable = "", CompareField = "" });
                    return egAServicesMedium;

                case "Equipment And Services By Total Available":
                    Group egAServicesAvailable = new Group(" AND ");
                    egAServicesAvailable.Groups = AddGroupsToSearchGroup(key);
                    egAServicesAvailable.AddItem(new Item { Table = "", Field = "Is_Service_Type", Caption = "", SearchType = "=", IsNull = false, Value = "False", DisplayValue = "", DataType = "Boolean", CompareTable = "", CompareField = "" });
                    return egAServicesAvailable;

                // Any caption without a case here falls through to the base filter, including a
                // caption mistyped in AddViewListItems.
                default:
                    return base.DoSearchGroup(key);
            }
        }

    }
}
