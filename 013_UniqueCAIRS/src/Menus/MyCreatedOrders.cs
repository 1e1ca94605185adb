/*
 * Defines the Orders Created By Me menu under Orders, with six views over work orders and their
 * categories. For each view, AddViewListItems calls DoSecurityLimits and DoSearchGroup with the
 * view's caption. Those overrides return a LimitByOwnership limit on the creator GUID column and
 * an IsTroubleTicket = False filter for the four work-order captions, and defer every other
 * caption to MenuBase. DoSearchGroup in turn calls AddGroupsToSearchGroup for nested conditions,
 * and that method adds an open-status group only for Work Order Main.
 */
using System.Collections.Generic;
using Unique.Meta;
using Unique.Meta.Menu;
using Unique.Meta.MetaSearch;

namespace Unique.CAIRS.Menus
{
    public class MyCreatedOrders : MenuBase
    {
        #region "Constants"

        public const string SharedMetaKey = "MyCreatedOrders";
        public const string SharedDbKey = "MyCreatedOrders";

        #endregion

        #region "Constructors"

        public MyCreatedOrders() : base(SharedDbKey, "Orders Created By Me")
        {
            /*
			* Purpose: These statements are used to Initialize private variables for this class. 
			* Step 1) Base.PrimaryTableSchemaKey is set to the primary table schema key.
			* Step 2) Base.Description is set to the description of the table.
			* Step 3) Base.ControlKey is set to describe the type of main menu that will be generated.
			* Step 4) Base.ParentKey is set to the menu that will be the parent menu of this menu.
			*/
            PrimaryTableSchemaKey = "Work_Order_Main";
            Description = @"All orders that I created";
            ControlKey = "Views";
            ParentKey = "Orders";
        }

        #endregion

        #region "Methods"

        /// <summary>
        /// Three list views share the third argument WorkOrderMain.LIST.MYCREATEDWORKORDERS and
        /// differ in list name and table. The two category views match no case in any of the three
        /// methods below, so their limits and filters are MenuBase's.
        /// </summary>
        public override void AddViewListItems()
        {
            // Work Order Main is the only caption that also gets the Current_Status group from
            // AddGroupsToSearchGroup.
            AddViewListItem("Work Order Main", "DisplayBasicMenuView.WorkOrderMain", "WorkOrder.LIST",
                "Work_Order_Main", DoSecurityLimits("Work Order Main"), DoSearchGroup("Work Order Main"));
            AddViewListItem("Work Order List View With Circuit", "WorkOrderMain.List.WithCircuit",
                "WorkOrderMain.LIST.MYCREATEDWORKORDERS", "WorkOrderListViewWithCircuit",
                DoSecurityLimits("Work Order List View With Circuit"), DoSearchGroup("Work Order List View With Circuit"));
            AddViewListItem("Work Order List View With Phone", "WorkOrderMain.List.WithPhone",
                "WorkOrderMain.LIST.MYCREATEDWORKORDERS", "WorkOrderListViewWithPhone",
                DoSecurityLimits("Work Order List View With Phone"), DoSearchGroup("Work Order List View With Phone"));
            AddViewListItem("Work Order List View Expanded", "WorkOrderMain.List.ByWorkCenter",
                "WorkOrderMain.LIST.MYCREATEDWORKORDERS", "WorkOrderListViewExpanded",
                DoSecurityLimits("Work Order List View Expanded"), DoSearchGroup("Work Order List View Expanded"));
            AddViewListItem("Work Order Category", "WorkOrderCategory.List", "WorkOrderCategory.LIST",
                "WorkOrderCategory", DoSecurityLimits("Work Order Category"), DoSearchGroup("Work Order Category"));
            AddViewListItem("Work Order Note Category", "WorkOrderNoteCategory.List", "WorkOrderNoteCategory.LIST",
                "WorkOrderNoteCategory", DoSecurityLimits("Work Order Note Category"),
                DoSearchGroup("Work Order Note Category"));
        }

        /// <summary>
        /// Worked example for Work Order Main: the result is an AND group holding one nested OR
        /// group with Current_Status = 0 shown as Open, plus the item IsTroubleTicket = False. The
        /// other three captions get the same item, but their nested groups come from the base.
        /// </summary>
        internal override Group DoSearchGroup(string key)
        {
            switch (key)
            {
                case "Work Order Main":
                {
                    // A new group per call keeps views from sharing mutable filter objects.
                    var group = new Group(" AND ");
                    group.Groups = AddGroupsToSearchGroup(key);
                    // The value is the text "False" with DataType Boolean; this item is what
                    // separates these order views from the trouble views built on the same
                    // Work_Order_Main table.
                    group.AddItem(new Item
                    {
                        Table = "", Field = "IsTroubleTicket", Caption = "", SearchType = "=", IsNull = false,
                        Value = "False",
                        DisplayValue = "", DataType = "Boolean", CompareTable = "", CompareField = ""
                    });
                    return group;
                }
                case "Work Order List View With Circuit":
                {
                    var group = new Group(" AND ");
                    group.Groups = AddGroupsToSearchGroup(key);
                    group.AddItem(new Item
                    {
                        Table = "", Field = "IsTroubleTicket", Caption = "", SearchType = "=", IsNull = false,
                        Value = "False",
                        DisplayValue = "", DataType = "Boolean", CompareTable = "", CompareField = ""
                    });
                    return group;
                }
                case "Work Order List View With Phone":
                {
                    var group = new Group(" AND ");
                    group.Groups = AddGroupsToSearchGroup(key);
                    group.AddItem(new Item
                    {
                        Table = "", Field = "IsTroubleTicket", Caption = "", SearchType = "=", IsNull = false,
                        Value = "False",
                        DisplayValue = "", DataType = "Boolean", CompareTable = "", CompareField = ""
                    });
                    return group;
                }
                case "Work Order List View Expanded":
                {
                    var group = new Group(" AND ");
                    group.Groups = AddGroupsToSearchGroup(key);
                    group.AddItem(new Item
                    {
                        Table = "", Field = "IsTroubleTicket", Caption = "", SearchType = "=", IsNull = false,
                        Value = "False",
                        DisplayValue = "", DataType = "Boolean", CompareTable = "", CompareField = ""
                    });
                    return group;
                }
            }

            return base.DoSearchGroup(key);
        }

        /// <summary>
        /// Returns a list so that a caption could carry several nested groups; here Work Order Main
        /// gets exactly one.
        /// </summary>
        internal override List<Group> AddGroupsToSearchGroup(string key)
        {
            switch (key)
            {
                case "Work Order Main":
                {
                    // The group is built with the OR separator, so each further status item added
                    // to it would widen the match; with its single item it reduces to
                    // Current_Status = 0.
                    var group = new Group(" OR ");
                    // DisplayValue Open labels the stored status 0, and DataType Int32 marks the
                    // value as numeric rather than text.
                    group.AddItem(new Item
                    {
                        Table = "", Field = "Current_Status", Caption = "", SearchType = "=", IsNull = false,
                        Value = "0",
                        DisplayValue = "Open", DataType = "Int32", CompareTable = "", CompareField = ""
                    });
                    return new List<Group> {group};
                }
            }

            // Other captions, including the three list views, take MenuBase's nested groups.
            return base.AddGroupsToSearchGroup(key);
        }

        /// <summary>
        /// Each work-order caption gets a fresh one-element list naming the LimitByOwnership key,
        /// the source table or view, and the creator GUID column, with AlwaysApply set.
        /// </summary>
        internal override List<SecurityMenuLimitAssociation> DoSecurityLimits(string key)
        {
            switch (key)
            {
                case "Work Order Main":
                {
                    var list = new List<SecurityMenuLimitAssociation>();
                    // The basic view uses table Work_Order_Main with "Created_By_User_GUID"; the
                    // list views use their own view names with "Created_by_User_GUID". Field
                    // casing differs by source.
                    list.Add(new SecurityMenuLimitAssociation
                    {
                        LimitBySecurityKey = "LimitByOwnership", RelatedTableName = "Work_Order_Main",
                        RelatedFieldName = "Created_By_User_GUID", AlwaysApply = true
                    });
                    return list;
                }
                // RelatedTableName matches the fourth argument passed to AddViewListItem for the
                // same caption, so a renamed view must be changed in both places.
                case "Work Order List View With Circuit":
                {
                    var list = new List<SecurityMenuLimitAssociation>();
                    list.Add(new SecurityMenuLimitAssociation
                    {
                        LimitBySecurityKey = "LimitByOwnership",
                        RelatedTableName = "WorkOrderListViewWithCircuit",
                        RelatedFieldName = "Created_by_User_GUID", AlwaysApply = true
                    });
                    return list;
                }
                case "Work Order List View With Phone":
                {
                    var list = new List<SecurityMenuLimitAssociation>();
                    list.Add(new SecurityMenuLimitAssociation
                    {
                        LimitBySecurityKey = "LimitByOwnership",
                        RelatedTableName = "WorkOrderListViewWithPhone",
                        RelatedFieldName = "Created_by_User_GUID", AlwaysApply = true
                    });
                    return list;
                }
                case "Work Order List View Expanded":
                {
                    var list = new List<SecurityMenuLimitAssociation>();
                    list.Add(new SecurityMenuLimitAssociation
                    {
                        LimitBySecurityKey = "LimitByOwnership",
                        RelatedTableName = "WorkOrderListViewExpanded",
                        RelatedFieldName = "Created_by_User_GUID", AlwaysApply = true
                    });
                    return list;
                }
            }

            // Category captions fall through here and get MenuBase's limits.
            return base.DoSecurityLimits(key);
        }

        #endregion
    }
}
