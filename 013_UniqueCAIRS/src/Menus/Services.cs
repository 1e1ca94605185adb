/*
 * Defines the Services menu under Inventory with eleven list views, and overrides DoSearchGroup so
 * that six of them get a search group with an extra Is_Service_Type equals True condition.
 * AddViewListItems passes each label to DoSearchGroup, which switches on that exact string; labels
 * without a case fall through to the base implementation. Each matching case builds a fresh group
 * with the " AND " connector, attaches the groups that AddGroupsToSearchGroup returns for the same
 * key, then adds the one item.
 */
namespace Unique.CAIRS.Menus
{
	public class Services : MenuBase
	{
	        public const string SharedMetaKey = "Services";
	        public const string SharedDbKey = "Services";
		
		public Services()
			: base("Services", "Services")
		{
			// The primary table schema is EquipmentServiceMain, the fourth argument of the first
			// view, not SharedMetaKey.
			PrimaryTableSchemaKey = "EquipmentServiceMain";
			Description = "Manage the services types as well as the services provided including one-time cost, recurring cost, type of service, etc.";
			ControlKey = "Views";
			ParentKey = "Inventory";
		}
		 
		public override void AddViewListItems()
		{
			// Equipment or Service has no case in the override below, so its search group comes
			// from base.DoSearchGroup rather than from the Is_Service_Type branch.
			AddViewListItem("Equipment or Service", "EquipmentServiceMain.List", "Actions.EquipmentServiceMain.LIST", "EquipmentServiceMain", DoSecurityLimits("Equipment or Service"), DoSearchGroup("Equipment or Service"));
			AddViewListItem("Equipment or Service Flat List Dynamic", "EquipmentServiceFlatList.List.ByDynamic", "EquipmentServiceFlatList.LIST", "EquipmentServiceFlatListDynamic", DoSecurityLimits("Equipment or Service Flat List Dynamic"), DoSearchGroup("Equipment or Service Flat List Dynamic"));
			AddViewListItem("Equipment or Service Type", "EquipmentServiceType.List", "EquipmentServiceType.LIST", "Equipment_Service_Type", DoSecurityLimits("Equipment or Service Type"), DoSearchGroup("Equipment or Service Type"));
			AddViewListItem("Equipment or Service Summary List Dynamic", "EquipmentServiceSummaryList.ListDynamic", "EquipmentServiceSummaryList.LIST", "EquipmentServiceSummaryListDynamic", DoSecurityLimits("Equipment or Service Summary List Dynamic"), DoSearchGroup("Equipment or Service Summary List Dynamic"));
			AddViewListItem("Equipment And Services Below Low Safety Stock", "EquipmentAndServiceSafetyStock.List.BelowLowLevel", "EquipmentAndServiceBySafetyStock.LIST.BelowLowSafetyStockLevel", "EquipmentAndServicesBelowLowSafetyStock", DoSecurityLimits("Equipment And Services Below Low Safety Stock"), DoSearchGroup("Equipment And Services Below Low Safety Stock"));
			AddViewListItem("Equipment And Services Below Medium Safety Stock", "EquipmentAndServiceSafetyStock.List.BelowMediumLevel", "EquipmentAndServiceBySafetyStock.LIST.BelowMediumSafetyStockLevel", "EquipmentAndServicesBelowMediumSafetyStock", DoSecurityLimits("Equipment And Services Below Medium Safety Stock"), DoSearchGroup("Equipment And Services Below Medium Safety Stock"));
			AddViewListItem("Equipment And Services By Total Available", "EquipmentAndServiceSafetyStock.List.TotalQuantityAvailable", "EquipmentAndServiceBySafetyStock.LIST.ByTotalAvailable", "EquipmentAndServicesByTotalAvailable", DoSecurityLimits("Equipment And Services By Total Available"), DoSearchGroup("Equipment And Services By Total Available"));
			// Type Of Service, Equipment Report Category, Warehouse and Technician also fall to
			// the default case.
			AddViewListItem("Type Of Service", "TypeOfService.List", "TypeOfService.LIST", "TypeOfService", DoSecurityLimits("Type Of Service"), DoSearchGroup("Type Of Service"));
			AddViewListItem("Equipment Report Category", "EquipmentReportCategory.List", "EquipmentReportCategory.LIST", "EquipmentReportCategory", DoSecurityLimits("Equipment Report Category"), DoSearchGroup("Equipment Report Category"));
			AddViewListItem("Warehouse", "Warehouse.List", "Warehouse.LIST", "Warehouse", DoSecurityLimits("Warehouse"), DoSearchGroup("Warehouse"));
			AddViewListItem("Technician", "Technician.List", "Technician.LIST", "Technician", DoSecurityLimits("Technician"), DoSearchGroup("Technician"));
		}
        
        /// <summary>
        /// Each matching case returns a newly built group, and any key not listed goes to
        /// base.DoSearchGroup. A label added to AddViewListItems needs a case here spelled
        /// identically to pick up the Is_Service_Type condition.
        /// </summary>
        internal override Unique.Meta.MetaSearch.Group DoSearchGroup(string key)
        {
            switch(key)
            {
				
				case "Equipment or Service Flat List Dynamic":
					Unique.Meta.MetaSearch.Group group1 = new Unique.Meta.MetaSearch.Group(" AND ");
		// The nested groups are assigned before the item is added, so the Is_Service_Type
		// condition sits alongside whatever AddGroupsToSearchGroup returned for this key.
		group1.Groups = AddGroupsToSearchGroup(key);
		
		// Value is the text "True" with its type named separately as Boolean; Table, Caption,
		// DisplayValue and the compare fields stay empty, and IsNull is false.
		group1.AddItem(new Unique.Meta.MetaSearch.Item()
		{
			Table = "",
			Field = "Is_Service_Type",
			Caption = "",
			SearchType = "=",
			IsNull = false,
			Value = "True",
			DisplayValue = "",
			DataType = "Boolean",
			CompareTable = "",
			CompareField = ""
		});
        return group1;
			 
				
				// Repeats the first case unchanged, keyed by the Type view's label; the same holds
				// for the four cases that follow.
				case "Equipment or Service Type":
					Unique.Meta.MetaSearch.Group group2 = new Unique.Meta.MetaSearch.Group(" AND ");
		group2.Groups = AddGroupsToSearchGroup(key);
		
		group2.AddItem(new Unique.Meta.MetaSearch.Item()
		{
			Table = "",
			Field = "Is_Service_Type",
			Caption = "",
			SearchType = "=",
			IsNull = false,
			Value = "True",
			DisplayValue = "",
			DataType = "Boolean",
			CompareTable = "",
			CompareField = ""
		});
        return group2;
			 
				
				case "Equipment or Service Summary List Dynamic":
					Unique.Meta.MetaSearch.Group group3 = new Unique.Meta.MetaSearch.Group(" AND ");
		group3.Groups = AddGroupsToSearchGroup(key);
		
		group3.AddItem(new Unique.Meta.MetaSearch.Item()
		{
			Table = "",
			Field = "Is_Service_Type",
			Caption = "",
			SearchType = "=",
			IsNull = false,
			Value = "True",
			DisplayValue = "",
			DataType = "Boolean",
			CompareTable = "",
			CompareField = ""
		});
        return group3;
			 
				
				// The three safety-stock views also receive the same Is_Service_Type condition on
				// top of their own list keys.
				case "Equipment And Services Below Low Safety Stock":
					Unique.Meta.MetaSearch.Group group4 = new Unique.Meta.MetaSearch.Group(" AND ");
		group4.Groups = AddGroupsToSearchGroup(key);
		
		group4.AddItem(new Unique.Meta.MetaSearch.Item()
		{
			Table = "",
			Field = "Is_Service_Type",
			Caption = "",
			SearchType = "=",
			IsNull = false,
			Value = "True",
			DisplayValue = "",
			DataType = "Boolean",
			CompareTable = "",
			CompareField = ""
		});
        return group4;
			 
				
				case "Equipment And Services Below Medium Safety Stock":
					Unique.Meta.MetaSearch.Group group5 = new Unique.Meta.MetaSearch.Group(" AND ");
		group5.Groups = AddGroupsToSearchGroup(key);
		
		group5.AddItem(new Unique.Meta.MetaSearch.Item()
		{
			Table = "",
			Field = "Is_Service_Type",
			Caption = "",
			SearchType = "=",
			IsNull = false,
			Value = "True",
			DisplayValue = "",
			DataType = "Boolean",
			CompareTable = "",
			CompareField = ""
		});
        return group5;
			 
				
				case "Equipment And Services By Total Available":
					Unique.Meta.MetaSearch.Group group6 = new Unique.Meta.MetaSearch.Group(" AND ");
		group6.Groups = AddGroupsToSearchGroup(key);
		
		group6.AddItem(new Unique.Meta.MetaSearch.Item()
		{
			Table = "",
			Field = "Is_Service_Type",
			Caption = "",
			SearchType = "=",
			IsNull = false,
			Value = "True",
			DisplayValue = "",
			DataType = "Boolean",
			CompareTable = "",
			CompareField = ""
		});
        return group6;
			
			// Any other key, including one passed in from outside this class, defers to the base
			// implementation.
			default:
				return base.DoSearchGroup(key);
			}
        }
        
		
	}
	 
}
