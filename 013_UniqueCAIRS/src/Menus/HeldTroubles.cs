/*
 * Defines the Held Troubles menu under Troubles, the trouble-ticket counterpart of Held Orders,
 * with the same six captions. DoSearchGroup adds IsTroubleTicket = True for the four work-order
 * captions. It gets each group's nested groups from the overridden AddGroupsToSearchGroup, which
 * returns a status group for "Work Order Main" and defers to the base class for other captions.
 * The category views fall through to the base in both methods.
 */
using System;
using System.Collections.Generic;

using Unique.Meta.MetaSearch;
using Unique.UtilityBase;

namespace Unique.CAIRS.Menus
{
    public class HeldTroubles : MenuBase
    {
        public const string SharedMetaKey = "HeldTroubles";
        public const string SharedDbKey = "HeldTroubles";

        public HeldTroubles() : base(SharedMetaKey, "Held Troubles")
        {
            // Shares the Work_Order_Main schema with HeldOrders; only the IsTroubleTicket value
            // and the list keys separate the two menus.
            PrimaryTableSchemaKey = "Work_Order_Main";

            Description = "Troubles currently on hold";
            ControlKey = "Views";
            ParentKey = "Troubles";
        }

        public override void AddViewListItems()
        {
            AddViewListItem("Work Order Main", "DisplayBasicMenuView.WorkOrderMain", "WorkOrder.LIST", "Work_Order_Main", DoSecurityLimits("Work Order Main"), DoSearchGroup("Work Order Main"));
            // The three list views share the list key WorkOrderMain.LIST.HOLDTROUBLES and differ
            // in view list and caption.
            AddViewListItem("Work Order List View With Circuit", "WorkOrderMain.List.WithCircuit", "WorkOrderMain.LIST.HOLDTROUBLES", "WorkOrderListViewWithCircuit", DoSecurityLimits("Work Order List View With Circuit"), DoSearchGroup("Work Order List View With Circuit"));
            AddViewListItem("Work Order List View With Phone", "WorkOrderMain.List.WithPhone", "WorkOrderMain.LIST.HOLDTROUBLES", "WorkOrderListViewWithPhone", DoSecurityLimits("Work Order List View With Phone"), DoSearchGroup("Work Order List View With Phone"));
            AddViewListItem("Work Order List View Expanded", "WorkOrderMain.List", "WorkOrderMain.LIST.HOLDTROUBLES", "WorkOrderListViewExpanded", DoSecurityLimits("Work Order List View Expanded"), DoSearchGroup("Work Order List View Expanded"));
            AddViewListItem("Work Order Category", "WorkOrderCategory.List", "WorkOrderCategory.LIST", "WorkOrderCategory", DoSecurityLimits("Work Order Category"), DoSearchGroup("Work Order Category"));
            AddViewListItem("Work Order Note Category", "WorkOrderNoteCategory.List", "WorkOrderNoteCategory.LIST", "WorkOrderNoteCategory", DoSecurityLimits("Work Order Note Category"), DoSearchGroup("Work Order Note Category"));
        }

        /// <summary>
        /// Each work-order caption gets a group with the " AND " connector, holding the nested
        /// groups from AddGroupsToSearchGroup and the IsTroubleTicket = True item. For "Work Order
        /// Main" the result is (Current_Status = 2) AND IsTroubleTicket = True. For "Work Order
        /// List View With Phone" it is the base nested groups AND IsTroubleTicket = True.
        /// </summary>
        internal override Group DoSearchGroup(string key)
        {
            switch (key)
            {
                case "Work Order Main":
                    Group gDefault = new Group(" AND ");
                    gDefault.Groups = AddGroupsToSearchGroup(key);
                    // The value text True is the only difference from the matching HeldOrders
                    // case, and it selects trouble tickets rather than orders.
                    gDefault.AddItem(new Item { Table = "", Field = "IsTroubleTicket", Caption = "", SearchType = "=", IsNull = false, Value = "True", DisplayValue = "", DataType = "Boolean", CompareTable = "", CompareField = "" });
                    return gDefault;

                case "Work Order List View With Circuit":
                    Group g = new Group(" AND ");
                    g.Groups = AddGroupsToSearchGroup(key);
                    g.AddItem(new Item { Table = "", Field = "IsTroubleTicket", Caption = "", SearchType = "=", IsNull = false, Value = "True", DisplayValue = "", DataType = "Boolean", CompareTable = "", CompareField = "" });
                    return g;

                case "Work Order List View With Phone":
                    Group g1 = new Group(" AND ");
                    g1.Groups = AddGroupsToSearchGroup(key);
                    g1.AddItem(new Item { Table = "", Field = "IsTroubleTicket", Caption = "", SearchType = "=", IsNull = false, Value = "True", DisplayValue = "", DataType = "Boolean", CompareTable = "", CompareField = "" });
                    return g1;

                case "Work Order List View Expanded":
                    Group g2 = new Group(" AND ");
                    g2.Groups = AddGroupsToSearchGroup(key);
                    g2.AddItem(new Item { Table = "", Field = "IsTroubleTicket", Caption = "", SearchType = "=", IsNull = false, Value = "True", DisplayValue = "", DataType = "Boolean", CompareTable = "", CompareField = "" });
                    return g2;

                default:
                    return base.DoSearchGroup(key);
            }
        }

        /// <summary>
        /// Supplies the nested groups that DoSearchGroup attaches. Only "Work Order Main" gets a
        /// local answer: a list holding one group.
        /// </summary>
        internal override List<Group> AddGroupsToSearchGroup(string key)
        {
            switch (key)
            {
                case "Work Order Main":
                    Group gg = new Group(" OR ");
                    // Current_Status is compared to the Int32 text 2, with the display value
                    // OnHold. Because the group uses the " OR " connector, further status items
                    // added here would widen the match.
                    gg.AddItem(new Item { Table = "", Field = "Current_Status", Caption = "", SearchType = "=", IsNull = false, Value = "2", DisplayValue = "OnHold", DataType = "Int32", CompareTable = "", CompareField = "" });
                    return new List<Group> { gg };
                // The three list-view captions and the category captions reach this branch and
                // take the base nested groups.
                default:
                    return base.AddGroupsToSearchGroup(key);
            }
        }
    }
}
