/*
 * Builds the "Orders Assigned to Me" menu under Orders, with six list views over work-order
 * tables. AddViewListItems passes each view key to DoSecurityLimits and DoSearchGroup, which
 * switch on that exact string; a key with no case falls through to MenuBase. The Expanded, With
 * Circuit and With Phone views get a filter that keeps IsTroubleTicket False. They also get two
 * limits: by ownership on SentToUserGUID and by work center on WorkCenterGUID. DoSearchGroup takes
 * its nested groups from AddGroupsToSearchGroup.
 */
using System;
using System.Collections.Generic;
using Unique.Meta.MetaSearch;

namespace Unique.CAIRS.Menus
{
    public class MyOrders : MenuBase
    {
        public const string SharedMetaKey = "MyOrders";
        public const string SharedDbKey = "MyOrders";

        public MyOrders() : base("MyOrders", "Orders Assigned to Me" )
        {
            this.PrimaryTableSchemaKey = "Work_Order_Main";
            this.Description = @"Orders that were sent to the current user.";
            // "Views" is set on each menu shown here that registers more than one view; the
            // single-view CALTETIX menus use "Standard".
            this.ControlKey = "Views";
            this.ParentKey = "Orders";
        }

        /// <summary>
        /// Views are registered in the order of these calls. The view key is repeated as the
        /// argument to both helpers, so editing it in only one place makes that view quietly get
        /// the base limits or filter.
        /// </summary>
        public override void AddViewListItems()
        {    
            // No override has a case for this key or for the two category views, so they receive
            // MenuBase's limits and search group.
            this.AddViewListItem("Work Order Main", @"WorkOrderMain.List", "Actions.WorkOrderMain.LIST", @"Work_Order_Main", this.DoSecurityLimits("Work Order Main"), this.DoSearchGroup("Work Order Main"));
            this.AddViewListItem("Work Order List View Expanded", @"DisplayBasicMenuView.WorkOrderListViewExpanded", "WorkOrder.LIST", @"WorkOrderListViewExpanded", this.DoSecurityLimits("Work Order List View Expanded"), this.DoSearchGroup("Work Order List View Expanded"));
            // With Circuit and With Phone share the third argument ending in MYWORKORDERS; the
            // sibling menus follow the same pattern with their own suffix.
            this.AddViewListItem("Work Order List View With Circuit", @"WorkOrderMain.List.WithCircuit", "WorkOrderMain.LIST.MYWORKORDERS", @"WorkOrderListViewWithCircuit", this.DoSecurityLimits("Work Order List View With Circuit"), this.DoSearchGroup("Work Order List View With Circuit"));
            this.AddViewListItem("Work Order List View With Phone", @"WorkOrderMain.List.WithPhone", "WorkOrderMain.LIST.MYWORKORDERS", @"WorkOrderListViewWithPhone", this.DoSecurityLimits("Work Order List View With Phone"), this.DoSearchGroup("Work Order List View With Phone"));
            this.AddViewListItem("Work Order Category", @"WorkOrderCategory.List", "WorkOrderCategory.LIST", @"WorkOrderCategory", this.DoSecurityLimits("Work Order Category"), this.DoSearchGroup("Work Order Category"));
            this.AddViewListItem("Work Order Note Category", @"WorkOrderNoteCategory.List", "WorkOrderNoteCategory.LIST", @"WorkOrderNoteCategory", this.DoSecurityLimits("Work Order Note Category"), this.DoSearchGroup("Work Order Note Category"));
        }

        /// <summary>
        /// A null key matches no case and, like any unlisted key, reaches the base. Each listed key
        /// gets a fresh AND group on every call.
        /// </summary>
        internal override Group DoSearchGroup(string key)
        {
            switch (key) {
                case "Work Order List View Expanded":
                    var workOrderListViewExpandedGroup = new Group(" AND ");
                    // Nested groups come from this class's override, so Expanded gets the OR
                    // status group, while With Circuit and With Phone get whatever the base
                    // supplies.
                    workOrderListViewExpandedGroup.Groups = this.AddGroupsToSearchGroup(key);
                    // Value is text typed by DataType; "False" keeps ordinary orders, whereas
                    // MyTroubles uses "True" on this same field to keep trouble tickets.
                    workOrderListViewExpandedGroup.AddItem(new Item(){Table = "", Field = "IsTroubleTicket", Caption = "", SearchType = "=", IsNull = false, Value = "False", DisplayValue = "", DataType = "Boolean", CompareTable = "", CompareField = ""});
                    // Example: a row with IsTroubleTicket false and Current_Status 1 passes the
                    // first item but fails here, so only status 0, displayed as Open, remains.
                    workOrderListViewExpandedGroup.AddItem(new Item(){Table = "", Field = "Current_Status", Caption = "", SearchType = "=", IsNull = false, Value = "0", DisplayValue = "Open", DataType = "Int32", CompareTable = "", CompareField = ""});
                    return workOrderListViewExpandedGroup;
                case "Work Order List View With Circuit":
                    var workOrderListViewWithCircuitGroup = new Group(" AND ");
                    workOrderListViewWithCircuitGroup.Groups = this.AddGroupsToSearchGroup(key);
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
        /// Only Expanded gets its own nested groups; every other key returns the base result.
        /// </summary>
        internal override List<Group> AddGroupsToSearchGroup(string key)
        {
            switch (key) {
                case "Work Order List View Expanded":
                    // The single-item OR reduces to Current_Status = 0, repeating the direct test
                    // in DoSearchGroup; if the two values ever differ, the AND needs both at once
                    // and no row can match.
                    var workOrderListViewExpandedGroup0 = new Group(" OR ");
                    workOrderListViewExpandedGroup0.AddItem(new Item(){Table = "", Field = "Current_Status", Caption = "", SearchType = "=", IsNull = false, Value = "0", DisplayValue = "Open", DataType = "Int32", CompareTable = "", CompareField = ""});
                    return new List<Group>(){ workOrderListViewExpandedGroup0 };
                default:
                    break;
            }
            return base.AddGroupsToSearchGroup(key);
        }
        
        /// <summary>
        /// Each of the three list views gets two limits, both with AlwaysApply true and with
        /// RelatedTableName equal to the table passed for that key in AddViewListItems.
        /// </summary>
        internal override List<Unique.Meta.Menu.SecurityMenuLimitAssociation> DoSecurityLimits(string key)
        {
            switch (key) {
                case "Work Order List View Expanded":
                    var workOrderListViewExpandedLimits = new List<Unique.Meta.Menu.SecurityMenuLimitAssociation>();
                    // MyWorkCenterOrders leaves out this ownership entry on SentToUserGUID and
                    // keeps only the work-center entry.
                    workOrderListViewExpandedLimits.Add(new Unique.Meta.Menu.SecurityMenuLimitAssociation(){LimitBySecurityKey = "LimitByOwnership", RelatedTableName = "WorkOrderListViewExpanded", RelatedFieldName = "SentToUserGUID", AlwaysApply = true});
                    workOrderListViewExpandedLimits.Add(new Unique.Meta.Menu.SecurityMenuLimitAssociation(){LimitBySecurityKey = "LimitByWorkCenter", RelatedTableName = "WorkOrderListViewExpanded", RelatedFieldName = "WorkCenterGUID", AlwaysApply = true});
                    return workOrderListViewExpandedLimits;
                case "Work Order List View With Circuit":
                    var workOrderListViewWithCircuitLimits = new List<Unique.Meta.Menu.SecurityMenuLimitAssociation>();
                    workOrderListViewWithCircuitLimits.Add(new Unique.Meta.Menu.SecurityMenuLimitAssociation(){LimitBySecurityKey = "LimitByOwnership", RelatedTableName = "WorkOrderListViewWithCircuit", RelatedFieldName = "SentToUserGUID", AlwaysApply = true});
                    workOrderListViewWithCircuitLimits.Add(new Unique.Meta.Menu.SecurityMenuLimitAssociation(){LimitBySecurityKey = "LimitByWorkCenter", RelatedTableName = "WorkOrderListViewWithCircuit", RelatedFieldName = "WorkCenterGUID", AlwaysApply = true});
                    return workOrderListViewWithCircuitLimits;
                case "Work Order List View With Phone":
                    var workOrderListViewWithPhoneLimits = new List<Unique.Meta.Menu.SecurityMenuLimitAssociation>();
                    workOrderListViewWithPhoneLimits.Add(new Unique.Meta.Menu.SecurityMenuLimitAssociation(){LimitBySecurityKey = "LimitByOwnership", RelatedTableName = "WorkOrderListViewWithPhone", RelatedFieldName = "SentToUserGUID", AlwaysApply = true});
                    workOrderListViewWithPhoneLimits.Add(new Unique.Meta.Menu.SecurityMenuLimitAssociation(){LimitBySecurityKey = "LimitByWorkCenter", RelatedTableName = "WorkOrderListViewWithPhone", RelatedFieldName = "WorkCenterGUID", AlwaysApply = true});
                    return workOrderListViewWithPhoneLimits;
                default:
                    break;
            }
            return base.DoSecurityLimits(key);
        }
    }
}
