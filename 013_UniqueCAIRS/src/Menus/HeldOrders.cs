/*
 * Defines the Held Orders menu under Orders, with work-order views limited to non-trouble orders.
 * DoSearchGroup adds IsTroubleTicket = False for the four work-order captions. It gets each
 * group's nested groups from AddGroupsToSearchGroup, which this class also overrides: for "Work
 * Order Main" that returns a status group, and for other captions it defers to the base class. The
 * override is virtual, so the two methods cooperate through the call in each DoSearchGroup case.
 * The category views fall through to the base in both methods.
 */
using System;
using System.Collections.Generic;

using Unique.Meta.MetaSearch;
using Unique.UtilityBase;

namespace Unique.CAIRS.Menus
{
    public class HeldOrders : MenuBase
    {
        public const string SharedMetaKey = "HeldOrders";
        public const string SharedDbKey = "HeldOrders";

        public HeldOrders()
            : base(SharedMetaKey, "Held Orders")
        {
            // The primary schema is Work_Order_Main, which the troubles counterpart HeldTroubles
            // also uses; only the IsTroubleTicket value separates the two menus' filters.
            PrimaryTableSchemaKey = "Work_Order_Main";

            Description = "Orders currently on hold";
            ControlKey = "Views";
            ParentKey = "Orders";
        }

        public override void AddViewListItems()
        {
            AddViewListItem("Work Order Main", "DisplayBasicMenuView.WorkOrderMain", "WorkOrder.LIST", "Work_Order_Main", DoSecurityLimits("Work Order Main"), DoSearchGroup("Work Order Main"));
            // The three list views share the list key WorkOrderMain.LIST.HOLDLIST and differ in
            // view list and caption.
            AddViewListItem("Work Order List View With Circuit", "WorkOrderMain.List.WithCircuit", "WorkOrderMain.LIST.HOLDLIST", "WorkOrderListViewWithCircuit", DoSecurityLimits("Work Order List View With Circuit"), DoSearchGroup("Work Order List View With Circuit"));
            AddViewListItem("Work Order List View With Phone", "WorkOrderMain.List.WithPhone", "WorkOrderMain.LIST.HOLDLIST", "WorkOrderListViewWithPhone", DoSecurityLimits("Work Order List View With Phone"), DoSearchGroup("Work Order List View With Phone"));
            AddViewListItem("Work Order List View Expanded", "WorkOrderMain.List", "WorkOrderMain.LIST.HOLDLIST", "WorkOrderListViewExpanded", DoSecurityLimits("Work Order List View Expanded"), DoSearchGroup("Work Order List View Expanded"));
            AddViewListItem("Work Order Category", "WorkOrderCategory.List", "WorkOrderCategory.LIST", "WorkOrderCategory", DoSecurityLimits("Work Order Category"), DoSearchGroup("Work Order Category"));
            AddViewListItem("Work Order Note Category", "WorkOrderNoteCategory.List", "WorkOrderNoteCategory.LIST", "WorkOrderNoteCategory", DoSecurityLimits("Work Order Note Category"), DoSearchGroup("Work Order Note Category"));
        }

        /// <summary>
        /// Each work-order caption gets a group with the " AND " connector, holding the nested
        /// groups from AddGroupsToSearchGroup and the IsTroubleTicket = False item. For "Work Order
        /// Main" the result is (Current_Status = 2) AND IsTroubleTicket = False. For "Work Order
        /// List View Expanded" it is the base nested groups AND IsTroubleTicket = False.
        /// </summary>
        internal override Group DoSearchGroup(string key)
        {
            switch (key)
            {
                case "Work Order Main":
                    Group gDefault = new Group(" AND ");
                    gDefault.Groups = AddGroupsToSearchGroup(key);
                    // The Boolean is written as the text False and typed through DataType rather
                    // than as a bool.
                    gDefault.AddItem(new Item { Table = "", Field = "IsTroubleTicket", Caption = "", SearchType = "=", IsNull = false, Value = "False", DisplayValue = "", DataType = "Boolean", CompareTable = "", CompareField = "" });
                    return gDefault;

                case "Work Order List View With Circuit":
                    Group g = new Group(" AND ");
                    g.Groups = AddGroupsToSearchGroup(key);
                    g.AddItem(new Item { Table = "", Field = "IsTroubleTicket", Caption = "", SearchType = "=", IsNull = false, Value = "False", DisplayValue = "", DataType = "Boolean", CompareTable = "", CompareField = "" });
                    return g;

                case "Work Order List View With Phone":
                    Group g1 = new Group(" AND ");
                    g1.Groups = AddGroupsToSearchGroup(key);
                    g1.AddItem(new Item { Table = "", Field = "IsTroubleTicket", Caption = "", SearchType = "=", IsNull = false, Value = "False", DisplayValue = "", DataType = "Boolean", CompareTable = "", CompareField = "" });
                    return g1;

                case "Work Order List View Expanded":
                    Group g2 = new Group(" AND ");
                    g2.Groups = AddGroupsToSearchGroup(key);
                    g2.AddItem(new Item { Table = "", Field = "IsTroubleTicket", Caption = "", SearchType = "=", IsNull = false, Value = "False", DisplayValue = "", DataType = "Boolean", CompareTable = "", CompareField = "" });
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
                    // The single status item compares Current_Status to the Int32 text 2, shown to
                    // users by the display value OnHold. It sits in a group with the " OR "
                    // connector, so more status items added here would widen the match rather than
                    // narrow it.
                    gg.AddItem(new Item { Table = "", Field = "Current_Status", Caption = "", SearchType = "=", IsNull = false, Value = "2", DisplayValue = "OnHold", DataType = "Int32", CompareTable = "", CompareField = "" });
                    return new List<Group> { gg };

                // The three list-view captions reach this branch, so any status limit they have
                // comes from the base class or their list keys, not from this method.
                default:
                    return base.AddGroupsToSearchGroup(key);
            }
        }
    }
}
