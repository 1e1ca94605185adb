/*
 * Builds the "My Work Center Orders" menu under Orders, with the same six work-order views as
 * MyOrders. Its list views keep IsTroubleTicket False, and the Expanded view also keeps
 * Current_Status 0. Rows are limited only by work center on WorkCenterGUID, with no ownership
 * limit. AddViewListItems passes each view key to DoSecurityLimits and DoSearchGroup; unmatched
 * keys use MenuBase, and DoSearchGroup nests the groups that AddGroupsToSearchGroup supplies.
 */
using System;
using System.Collections.Generic;
using Unique.Meta.MetaSearch;

namespace Unique.CAIRS.Menus
{
    public class MyWorkCenterOrders : MenuBase
    {
        public const string SharedMetaKey = "MyWorkCenterOrders";
        public const string SharedDbKey = "MyWorkCenterOrders";

        public MyWorkCenterOrders() : base("MyWorkCenterOrders", "My Work Center Orders" )
        {
            this.PrimaryTableSchemaKey = "Work_Order_Main";
            this.Description = @"Orders in a work center that the current user has access to.";
            // "Views" matches the six views this menu registers, and parent "Orders" places it
            // beside MyOrders.
            this.ControlKey = "Views";
            this.ParentKey = "Orders";
        }

        /// <summary>
        /// Each view key appears three times in its call, as the first argument and in both helper
        /// calls, and all three must stay identical to the case labels below.
        /// </summary>
        public override void AddViewListItems()
        {    
            this.AddViewListItem("Work Order Main", @"WorkOrderMain.List", "Actions.WorkOrderMain.LIST", @"Work_Order_Main", this.DoSecurityLimits("Work Order Main"), this.DoSearchGroup("Work Order Main"));
            this.AddViewListItem("Work Order List View Expanded", @"DisplayBasicMenuView.WorkOrderListViewExpanded", "WorkOrder.LIST", @"WorkOrderListViewExpanded", this.DoSecurityLimits("Work Order List View Expanded"), this.DoSearchGroup("Work Order List View Expanded"));
            // MYWORKCENTERORDERS is the shared third argument of the With Circuit and With Phone
            // views.
            this.AddViewListItem("Work Order List View With Circuit", @"WorkOrderMain.List.WithCircuit", "WorkOrderMain.LIST.MYWORKCENTERORDERS", @"WorkOrderListViewWithCircuit", this.DoSecurityLimits("Work Order List View With Circuit"), this.DoSearchGroup("Work Order List View With Circuit"));
            this.AddViewListItem("Work Order List View With Phone", @"WorkOrderMain.List.WithPhone", "WorkOrderMain.LIST.MYWORKCENTERORDERS", @"WorkOrderListViewWithPhone", this.DoSecurityLimits("Work Order List View With Phone"), this.DoSearchGroup("Work Order List View With Phone"));
            this.AddViewListItem("Work Order Category", @"WorkOrderCategory.List", "WorkOrderCategory.LIST", @"WorkOrderCategory", this.DoSecurityLimits("Work Order Category"), this.DoSearchGroup("Work Order Category"));
            this.AddViewListItem("Work Order Note Category", @"WorkOrderNoteCategory.List", "WorkOrderNoteCategory.LIST", @"WorkOrderNoteCategory", this.DoSecurityLimits("Work Order Note Category"), this.DoSearchGroup("Work Order Note Category"));
        }

        /// <summary>
        /// Returns a fresh AND group for each of the three list keys; other keys, and null, drop to
        /// the base.
        /// </summary>
        internal override Group DoSearchGroup(string key)
        {
            switch (key) {
                case "Work Order List View Expanded":
                    var workOrderListViewExpandedGroup = new Group(" AND ");
                    // Expanded receives the one-item OR group from AddGroupsToSearchGroup; the
                    // other two keys nest whatever the base provides.
                    workOrderListViewExpandedGroup.Groups = this.AddGroupsToSearchGroup(key);
                    // "False" excludes trouble tickets, which MyWorkCenterTroubles keeps with
                    // "True".
                    workOrderListViewExpandedGroup.AddItem(new Item(){Table = "", Field = "IsTroubleTicket", Caption = "", SearchType = "=", IsNull = false, Value = "False", DisplayValue = "", DataType = "Boolean", CompareTable = "", CompareField = ""});
                    // DisplayValue "Open" labels the value 0; a row with Current_Status 3 is
                    // excluded even when its work center matches.
                    workOrderListViewExpandedGroup.AddItem(new Item(){Table = "", Field = "Current_Status", Caption = "", SearchType = "=", IsNull = false, Value = "0", DisplayValue = "Open", DataType = "Int32", CompareTable = "", CompareField = ""});
                    return workOrderListViewExpandedGroup;
                case "Work Order List View With Circuit":
                    var workOrderListViewWithCircuitGroup = new Group(" AND ");
                    workOrderListViewWithCircuitGroup.Groups = this.AddGroupsToSearchGroup(key);
                    // With Circuit and With Phone add no status test here, unlike Expanded.
                    workOrderListViewWithCircuitGroup.AddItem(new Item(){Table = "", Field = "IsTroubleTicket", Caption = "", SearchType = "=", IsNull = false, Value = "False", DisplayValue = "", DataType = "Boolean", CompareTable = "", CompareField = ""});
                    return workOrderListViewWithCircuitGroup;
                case "Work Order List View With Phone":
                    var workOrderListViewWithPhoneGroup = new Group(" AND ");
                    workOrderListViewWithPhoneGroup.Groups = this.AddGroupsToSearchGroup(key);
                    workOrderListViewWithPhoneGroup.AddItem(new Item(){Table = "", Field = "IsTroubleTicket", Caption = "", SearchType = "=", IsNull = false, Value = "False", DisplayValue = "", DataType = "Boolean", CompareTable = "", CompareField = ""});
                    return workOrderListViewWithPhoneGroup;
                default:
                    break;
            }
            return base.DoSearchGroup(key);
        }
        
        /// <summary>
        /// Supplies nested groups for DoSearchGroup; Expanded is the only key handled here.
        /// </summary>
        internal override List<Group> AddGroupsToSearchGroup(string key)
        {
            switch (key) {
                case "Work Order List View Expanded":
                    // With one item inside, the OR equals the direct Current_Status = 0 test; the
                    // AND around it requires both, so differing values would match nothing.
                    var workOrderListViewExpandedGroup0 = new Group(" OR ");
                    workOrderListViewExpandedGroup0.AddItem(new Item(){Table = "", Field = "Current_Status", Caption = "", SearchType = "=", IsNull = false, Value = "0", DisplayValue = "Open", DataType = "Int32", CompareTable = "", CompareField = ""});
                    return new List<Group>(){ workOrderListViewExpandedGroup0 };
                default:
                    break;
            }
            return base.AddGroupsToSearchGroup(key);
        }
        
        /// <summary>
        /// Each list view gets a single LimitByWorkCenter entry on WorkCenterGUID with AlwaysApply
        /// true. This is the only difference in limits from MyOrders, which also adds
        /// LimitByOwnership on SentToUserGUID.
        /// </summary>
        internal override List<Unique.Meta.Menu.SecurityMenuLimitAssociation> DoSecurityLimits(string key)
        {
            switch (key) {
                case "Work Order List View Expanded":
                    var workOrderListViewExpandedLimits = new List<Unique.Meta.Menu.SecurityMenuLimitAssociation>();
                    // RelatedTableName names the same table that the view passes in
                    // AddViewListItems.
                    workOrderListViewExpandedLimits.Add(new Unique.Meta.Menu.SecurityMenuLimitAssociation(){LimitBySecurityKey = "LimitByWorkCenter", RelatedTableName = "WorkOrderListViewExpanded", RelatedFieldName = "WorkCenterGUID", AlwaysApply = true});
                    return workOrderListViewExpandedLimits;
                case "Work Order List View With Circuit":
                    var workOrderListViewWithCircuitLimits = new List<Unique.Meta.Menu.SecurityMenuLimitAssociation>();
                    workOrderListViewWithCircuitLimits.Add(new Unique.Meta.Menu.SecurityMenuLimitAssociation(){LimitBySecurityKey = "LimitByWorkCenter", RelatedTableName = "WorkOrderListViewWithCircuit", RelatedFieldName = "WorkCenterGUID", AlwaysApply = true});
                    return workOrderListViewWithCircuitLimits;
                case "Work Order List View With Phone":
                    var workOrderListViewWithPhoneLimits = new List<Unique.Meta.Menu.SecurityMenuLimitAssociation>();
                    workOrderListViewWithPhoneLimits.Add(new Unique.Meta.Menu.SecurityMenuLimitAssociation(){LimitBySecurityKey = "LimitByWorkCenter", RelatedTableName = "WorkOrderListViewWithPhone", RelatedFieldName = "WorkCenterGUID", AlwaysApply = true});
                    return workOrderListViewWithPhoneLimits;
                default:
                    break;
            }
            // The category views and Work Order Main fall through to the base limits.
            return base.DoSecurityLimits(key);
        }
    }
}
