/*
 * Defines the "All Active Orders" view menu under Orders, on the Work_Order_Main schema, with nine
 * work-order views. Six views share one filter: an AND group holding a nested OR group with
 * Current_Status = 0 (shown as Open), plus IsTroubleTicket = False. The Expanded view instead
 * excludes statuses 5 and 4 (shown as Complete and Cancelled) and also requires IsTroubleTicket =
 * False. The two category views get MenuBase's null search group. DoSearchGroup builds each outer
 * group and asks AddGroupsToSearchGroup for the nested ones; both switch on the view names used in
 * AddViewListItems.
 */
using System.Collections.Generic;
using Unique.Meta.Menu;
using Unique.Meta.MetaSearch;
using Unique.Meta.Util;

namespace Unique.CAIRS.Menus
{
    /// <summary>                 
    /// Clean Key: "AllOrders"
    /// DB Key: "AllOrders"
    /// </summary>
    public class AllOrders : MenuBase	//Key ~ AllOrders
    {
        public const string SharedMetaKey = "AllOrders";
        public const string SharedDbKey = "AllOrders";
        /// <summary>
        /// DBKey is "AllOrders", while Caption and DefaultCaption are "All Active Orders".
        /// </summary>
        public AllOrders()
            : base("AllOrders", "All Active Orders")
        {
            PrimaryTableSchemaKey = "Work_Order_Main";
            Description = "All open orders";
            ControlKey = "Views";
            ParentKey = "Orders";
        }

        /// <summary>
        /// Each ViewName here is also the key handed to DoSearchGroup. Every name except the two
        /// category views has a case below. A name with no case gets null from DoSearchGroup and
        /// from DoSecurityLimits.
        /// </summary>
        public override void AddViewListItems()
        {
            AddViewListItem("Work Order Main", "DisplayBasicMenuView.WorkOrderMain", "WorkOrder.LIST", "Work_Order_Main", DoSecurityLimits("Work Order Main"), DoSearchGroup("Work Order Main"));
            AddViewListItem("Work Order List View With Circuit", "WorkOrderMain.List.WithCircuit", "WorkOrderMain.LIST", "WorkOrderListViewWithCircuit", DoSecurityLimits("Work Order List View With Circuit"), DoSearchGroup("Work Order List View With Circuit"));
            AddViewListItem("Work Order List View With Phone", "WorkOrderMain.List.WithPhone", "WorkOrderMain.LIST", "WorkOrderListViewWithPhone", DoSecurityLimits("Work Order List View With Phone"), DoSearchGroup("Work Order List View With Phone"));
            AddViewListItem("Work Order Custom Field View", "WorkOrderReport.List.CustomFields", "WorkOrderMain.LIST", "WorkOrderCustomFieldView", DoSecurityLimits("Work Order Custom Field View"), DoSearchGroup("Work Order Custom Field View"));
            AddViewListItem("Work Order Note List", "WorkOrderNote.List.FromMenu", "WorkOrderMain.LIST", "WorkOrderNoteList", DoSecurityLimits("Work Order Note List"), DoSearchGroup("Work Order Note List"));
            AddViewListItem("Order Equipment Service View", "OrderEquipmentServiceView.List", "WorkOrderMain.LIST", "OrderEquipmentServiceView", DoSecurityLimits("Order Equipment Service View"), DoSearchGroup("Order Equipment Service View"));
            AddViewListItem("Work Order List View Expanded", "Auto.AllOrders.WorkOrderListViewExpanded.List", "WorkOrderMain.LIST.Summary", "WorkOrderListViewExpanded", DoSecurityLimits("Work Order List View Expanded"), DoSearchGroup("Work Order List View Expanded"));
            // These two category views match no case in DoSearchGroup, so their SearchGroup is
            // null. Nothing limits them by Current_Status or IsTroubleTicket.
            AddViewListItem("Work Order Category", "WorkOrderCategory.List", "WorkOrderCategory.LIST", "WorkOrderCategory", DoSecurityLimits("Work Order Category"), DoSearchGroup("Work Order Category"));
            AddViewListItem("Work Order Note Category", "WorkOrderNoteCategory.List", "WorkOrderNoteCategory.LIST", "WorkOrderNoteCategory", DoSecurityLimits("Work Order Note Category"), DoSearchGroup("Work Order Note Category"));
        }
        
        /// <summary>
        /// Trace for key "Work Order Note List": case 5 builds an " AND " group.
        /// AddGroupsToSearchGroup gives it Groups = [OR group with Current_Status = 0]. AddItem
        /// then adds IsTroubleTicket = False. The view therefore carries both the open-status group
        /// and the trouble-ticket condition under one AND.
        /// </summary>
        internal override Group DoSearchGroup(string key)
        {
            switch (key)
            {
                case "Work Order Main":
                    Group search1 = new Group(" AND ");
                    // Every call to AddGroupsToSearchGroup builds a new list and a new Group, so
                    // no two views share Group instances. Editing one view's filter leaves the
                    // others alone.
                    search1.Groups = AddGroupsToSearchGroup(key);
                    // Values are strings; DataType names the field's type, here Boolean with the
                    // text "False".
                    search1.AddItem(new Item() { Table = "", Field = "IsTroubleTicket", Caption = "", SearchType = "=", IsNull = false, Value = "False", DisplayValue = "", DataType = "Boolean", CompareTable = "", CompareField = "" });
                    return search1;
                case "Work Order List View With Circuit":
                    Group search2 = new Group(" AND ");
                    search2.Groups = AddGroupsToSearchGroup(key);
                    search2.AddItem(new Item() { Table = "", Field = "IsTroubleTicket", Caption = "", SearchType = "=", IsNull = false, Value = "False", DisplayValue = "", DataType = "Boolean", CompareTable = "", CompareField = "" });
                    return search2;
                case "Work Order List View With Phone":
                    Group search3 = new Group(" AND ");
                    search3.Groups = AddGroupsToSearchGroup(key);
                    search3.AddItem(new Item() { Table = "", Field = "IsTroubleTicket", Caption = "", SearchType = "=", IsNull = false, Value = "False", DisplayValue = "", DataType = "Boolean", CompareTable = "", CompareField = "" });
                    return search3;
                case "Work Order Custom Field View":
                    Group search4 = new Group(" AND ");
                    search4.Groups = AddGroupsToSearchGroup(key);
                    search4.AddItem(new Item() { Table = "", Field = "IsTroubleTicket", Caption = "", SearchType = "=", IsNull = false, Value = "False", DisplayValue = "", DataType = "Boolean", CompareTable = "", CompareField = "" });
                    return search4;
                case "Work Order Note List":
                    Group search5 = new Group(" AND ");
                    search5.Groups = AddGroupsToSearchGroup(key);
                    search5.AddItem(new Item() { Table = "", Field = "IsTroubleTicket", Caption = "", SearchType = "=", IsNull = false, Value = "False", DisplayValue = "", DataType = "Boolean", CompareTable = "", CompareField = "" });
                    return search5;
                case "Order Equipment Service View":
                    Group search6 = new Group(" AND ");
                    search6.Groups = AddGroupsToSearchGroup(key);
                    search6.AddItem(new Item() { Table = "", Field = "IsTroubleTicket", Caption = "", SearchType = "=", IsNull = false, Value = "False", DisplayValue = "", DataType = "Boolean", CompareTable = "", CompareField = "" });
                    return search6;
                // For this view, AddGroupsToSearchGroup reaches its default and returns the base's
                // empty list. Only the three items below apply.
                case "Work Order List View Expanded":
                    Group search7 = new Group(" AND ");
                    search7.Groups = AddGroupsToSearchGroup(key);
                    // Two <> items on the same field exclude status 5 and status 4. A row with
                    // status 0 or 3 passes both, whereas the six views above accept only status 0.
                    search7.AddItem(new Item() { Table = "", Field = "Current_Status", Caption = "", SearchType = "<>", IsNull = false, Value = "5", DisplayValue = "Complete", DataType = "Int32", CompareTable = "", CompareField = "" });
                    search7.AddItem(new Item() { Table = "", Field = "Current_Status", Caption = "", SearchType = "<>", IsNull = false, Value = "4", DisplayValue = "Cancelled", DataType = "Int32", CompareTable = "", CompareField = "" });
                    search7.AddItem(new Item() { Table = "", Field = "IsTroubleTicket", Caption = "", SearchType = "=", IsNull = false, Value = "False", DisplayValue = "", DataType = "Boolean", CompareTable = "", CompareField = "" });
                    return search7;
                // The two category views end here and get MenuBase's null.
                default:
                    return base.DoSearchGroup(key);
            }
        }

        /// <summary>
        /// Supplies the nested groups that DoSearchGroup attaches. Each of the six cases returns a
        /// one-element list holding an OR group with a single Current_Status = 0 item, so the OR
        /// has one term for now. Adding another status item to one group would widen only that
        /// view, and the outer AND with IsTroubleTicket = False would still apply.
        /// </summary>
        internal override List<Group> AddGroupsToSearchGroup(string key)
        {
            switch (key)
            {
                case "Work Order Main":
                    Group newItem1 = new Group(" OR ");
                    newItem1.AddItem(new Item() { Table = "", Field = "Current_Status", Caption = "", SearchType = "=", IsNull = false, Value = "0", DisplayValue = "Open", DataType = "Int32", CompareTable = "", CompareField = "" });
                    return new List<Group>() { newItem1 };
                case "Work Order List View With Circuit":
                    Group newItem2 = new Group(" OR ");
                    newItem2.AddItem(new Item() { Table = "", Field = "Current_Status", Caption = "", SearchType = "=", IsNull = false, Value = "0", DisplayValue = "Open", DataType = "Int32", CompareTable = "", CompareField = "" });
                    return new List<Group>() { newItem2 };
                case "Work Order List View With Phone":
                    Group newItem3 = new Group(" OR ");
                    newItem3.AddItem(new Item() { Table = "", Field = "Current_Status", Caption = "", SearchType = "=", IsNull = false, Value = "0", DisplayValue = "Open", DataType = "Int32", CompareTable = "", CompareField = "" });
                    return new List<Group>() { newItem3 };
                case "Work Order Custom Field View":
                    Group newItem4 = new Group(" OR ");
                    newItem4.AddItem(new Item() { Table = "", Field = "Current_Status", Caption = "", SearchType = "=", IsNull = false, Value = "0", DisplayValue = "Open", DataType = "Int32", CompareTable = "", CompareField = "" });
                    return new List<Group>() { newItem4 };
                case "Work Order Note List":
                    Group newItem5 = new Group(" OR ");
                    newItem5.AddItem(new Item() { Table = "", Field = "Current_Status", Caption = "", SearchType = "=", IsNull = false, Value = "0", DisplayValue = "Open", DataType = "Int32", CompareTable = "", CompareField = "" });
                    return new List<Group>() { newItem5 };
                case "Order Equipment Service View":
                    Group newItem6 = new Group(" OR ");
                    newItem6.AddItem(new Item() { Table = "", Field = "Current_Status", Caption = "", SearchType = "=", IsNull = false, Value = "0", DisplayValue = "Open", DataType = "Int32", CompareTable = "", CompareField = "" });
                    return new List<Group>() { newItem6 };
                // The Expanded view and the category views fall through to the base's empty list.
                default:
                    return base.AddGroupsToSearchGroup(key);
            }
        }
    }
}
