/*
 * Builds the "Troubles Assigned to Me" menu under Troubles. It registers the same six work-order
 * views as MyOrders, but filters the three list views to IsTroubleTicket True. For each view,
 * AddViewListItems feeds the view key to DoSecurityLimits and DoSearchGroup, whose switches match
 * it literally and otherwise defer to MenuBase. The list views are limited both by ownership on
 * SentToUserGUID and by work center on WorkCenterGUID. DoSearchGroup nests whatever
 * AddGroupsToSearchGroup returns for the same key.
 */
using System;
using System.Collections.Generic;
using Unique.Meta.MetaSearch;

namespace Unique.CAIRS.Menus
{
    public class MyTroubles : MenuBase
    {
        public const string SharedMetaKey = "MyTroubles";
        public const string SharedDbKey = "MyTroubles";

        /// <summary>
        /// The menu key "MyTroubles" matches both shared constants.
        /// </summary>
        public MyTroubles() : base("MyTroubles", "Troubles Assigned to Me" )
        {
            // The primary table is Work_Order_Main, as in the Orders menus; in the filters here,
            // troubles and orders differ only in the IsTroubleTicket value.
            this.PrimaryTableSchemaKey = "Work_Order_Main";
            this.Description = @"Troubles that were sent to the current user.";
            this.ControlKey = "Views";
            this.ParentKey = "Troubles";
        }

        /// <summary>
        /// For each call, DoSecurityLimits and then DoSearchGroup are evaluated for its key before
        /// AddViewListItem runs.
        /// </summary>
        public override void AddViewListItems()
        {    
            this.AddViewListItem("Work Order Main", @"WorkOrderMain.List", "Actions.WorkOrderMain.LIST", @"Work_Order_Main", this.DoSecurityLimits("Work Order Main"), this.DoSearchGroup("Work Order Main"));
            this.AddViewListItem("Work Order List View Expanded", @"DisplayBasicMenuView.WorkOrderListViewExpanded", "WorkOrder.LIST", @"WorkOrderListViewExpanded", this.DoSecurityLimits("Work Order List View Expanded"), this.DoSearchGroup("Work Order List View Expanded"));
            // The third argument ends in MYTROUBLES for both With Circuit and With Phone, so those
            // two views share it.
            this.AddViewListItem("Work Order List View With Circuit", @"WorkOrderMain.List.WithCircuit", "WorkOrderMain.LIST.MYTROUBLES", @"WorkOrderListViewWithCircuit", this.DoSecurityLimits("Work Order List View With Circuit"), this.DoSearchGroup("Work Order List View With Circuit"));
            this.AddViewListItem("Work Order List View With Phone", @"WorkOrderMain.List.WithPhone", "WorkOrderMain.LIST.MYTROUBLES", @"WorkOrderListViewWithPhone", this.DoSecurityLimits("Work Order List View With Phone"), this.DoSearchGroup("Work Order List View With Phone"));
            // The category views have no override case and get the base limits and filter.
            this.AddViewListItem("Work Order Category", @"WorkOrderCategory.List", "WorkOrderCategory.LIST", @"WorkOrderCategory", this.DoSecurityLimits("Work Order Category"), this.DoSearchGroup("Work Order Category"));
            this.AddViewListItem("Work Order Note Category", @"WorkOrderNoteCategory.List", "WorkOrderNoteCategory.LIST", @"WorkOrderNoteCategory", this.DoSecurityLimits("Work Order Note Category"), this.DoSearchGroup("Work Order Note Category"));
        }

        /// <summary>
        /// For the three list keys a new AND group is built per call; everything else, a null key
        /// included, returns base.DoSearchGroup.
        /// </summary>
        internal override Group DoSearchGroup(string key)
        {
            switch (key) {
                case "Work Order List View Expanded":
                    var workOrderListViewExpandedGroup = new Group(" AND ");
                    // For Expanded this nests the one-item OR group; for the other two keys the
                    // nested list is whatever MenuBase returns.
                    workOrderListViewExpandedGroup.Groups = this.AddGroupsToSearchGroup(key);
                    // "True" keeps only trouble tickets; this value is the one difference from the
                    // matching filters in MyOrders.
                    workOrderListViewExpandedGroup.AddItem(new Item(){Table = "", Field = "IsTroubleTicket", Caption = "", SearchType = "=", IsNull = false, Value = "True", DisplayValue = "", DataType = "Boolean", CompareTable = "", CompareField = ""});
                    // Example: a row with IsTroubleTicket true and Current_Status 0 passes both
                    // items; one with status 2 fails this test.
                    workOrderListViewExpandedGroup.AddItem(new Item(){Table = "", Field = "Current_Status", Caption = "", SearchType = "=", IsNull = false, Value = "0", DisplayValue = "Open", DataType = "Int32", CompareTable = "", CompareField = ""});
                    return workOrderListViewExpandedGroup;
                case "Work Order List View With Circuit":
                    var workOrderListViewWithCircuitGroup = new Group(" AND ");
                    workOrderListViewWithCircuitGroup.Groups = this.AddGroupsToSearchGroup(key);
                    // With Circuit and With Phone add no status test here, unlike Expanded.
                    workOrderListViewWithCircuitGroup.AddItem(new Item(){Table = "", Field = "IsTroubleTicket", Caption = "", SearchType = "=", IsNull = false, Value = "True", DisplayValue = "", DataType = "Boolean", CompareTable = "", CompareField = ""});
                    return workOrderListViewWithCircuitGroup;
                case "Work Order List View With Phone":
                    var workOrderListViewWithPhoneGroup = new Group(" AND ");
                    workOrderListViewWithPhoneGroup.Groups = this.AddGroupsToSearchGroup(key);
                    workOrderListViewWithPhoneGroup.AddItem(new Item(){Table = "", Field = "IsTroubleTicket", Caption = "", SearchType = "=", IsNull = false, Value = "True", DisplayValue = "", DataType = "Boolean", CompareTable = "", CompareField = ""});
                    return workOrderListViewWithPhoneGroup;
                default:
                    break;
            }
            return base.DoSearchGroup(key);
        }
        
        /// <summary>
        /// Returns nested groups for DoSearchGroup; only Expanded has its own list here.
        /// </summary>
        internal override List<Group> AddGroupsToSearchGroup(string key)
        {
            switch (key) {
                case "Work Order List View Expanded":
                    // This OR holds a single Current_Status = 0 item, so it constrains exactly as
                    // the direct item in DoSearchGroup does. Adding items here widens only this OR
                    // branch, while the direct item still demands status 0.
                    var workOrderListViewExpandedGroup0 = new Group(" OR ");
                    workOrderListViewExpandedGroup0.AddItem(new Item(){Table = "", Field = "Current_Status", Caption = "", SearchType = "=", IsNull = false, Value = "0", DisplayValue = "Open", DataType = "Int32", CompareTable = "", CompareField = ""});
                    return new List<Group>(){ workOrderListViewExpandedGroup0 };
                default:
                    break;
            }
            return base.AddGroupsToSearchGroup(key);
        }
        
        /// <summary>
        /// Limits for the three list views pair LimitByOwnership on SentToUserGUID with
        /// LimitByWorkCenter on WorkCenterGUID, each marked AlwaysApply.
        /// </summary>
        internal override List<Unique.Meta.Menu.SecurityMenuLimitAssociation> DoSecurityLimits(string key)
        {
            switch (key) {
                case "Work Order List View Expanded":
                    var workOrderListViewExpandedLimits = new List<Unique.Meta.Menu.SecurityMenuLimitAssociation>();
                    // RelatedTableName repeats the view's table from AddViewListItems,
                    // WorkOrderListViewExpanded here, and each branch names its own table.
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
            // Any other key, including the category views and Work Order Main, receives MenuBase's
            // limits.
            return base.DoSecurityLimits(key);
        }
    }
}
