/*
 * Defines the Troubles Created By Me menu under Troubles. It uses the same Work_Order_Main data as
 * the orders menu but keeps only rows with IsTroubleTicket = True. AddViewListItems registers six
 * views and, for each one, asks DoSecurityLimits and DoSearchGroup for that caption's limits and
 * filter; four work-order captions are handled here and the category captions go to MenuBase.
 * DoSearchGroup pulls nested conditions from AddGroupsToSearchGroup, which adds an open-status
 * group for Work Order Main alone. Every handled caption gets a LimitByOwnership entry on the
 * creator GUID column.
 */
using System.Collections.Generic;
using Unique.Meta;
using Unique.Meta.Menu;
using Unique.Meta.MetaSearch;

namespace Unique.CAIRS.Menus
{
    public class MyCreatedTroubles : MenuBase
    {
        #region "Constants"

        public const string SharedMetaKey = "MyCreatedTroubles";
        public const string SharedDbKey = "MyCreatedTroubles";

        #endregion

        #region "Constructors"

        public MyCreatedTroubles() : base(SharedDbKey, "Troubles Created By Me")
        {
            /*
			* Purpose: These statements are used to Initialize private variables for this class. 
			* Step 1) Base.PrimaryTableSchemaKey is set to the primary table schema key.
			* Step 2) Base.Description is set to the description of the table.
			* Step 3) Base.ControlKey is set to describe the type of main menu that will be generated.
			* Step 4) Base.ParentKey is set to the menu that will be the parent menu of this menu.
			*/
            PrimaryTableSchemaKey = "Work_Order_Main";
            Description = @"Troubles that I created";
            ControlKey = "Views";
            ParentKey = "Troubles";
        }

        #endregion

        #region "Methods"

        /// <summary>
        /// The three list views pass WorkOrderMain.LIST.MYCREATEDTROUBLES where the orders menu
        /// passes MYCREATEDWORKORDERS, and the rest of each call is the same, so the trouble/order
        /// split rests on that argument and on the IsTroubleTicket filter below.
        /// </summary>
        public override void AddViewListItems()
        {
            // These captions are switch keys in the three overrides; C# compares them ordinally
            // and case-sensitively, so a mismatch silently drops the view to MenuBase behaviour.
            AddViewListItem("Work Order Main", "DisplayBasicMenuView.WorkOrderMain", "WorkOrder.LIST",
                "Work_Order_Main", DoSecurityLimits("Work Order Main"), DoSearchGroup("Work Order Main"));
            AddViewListItem("Work Order List View With Circuit", "WorkOrderMain.List.WithCircuit",
                "WorkOrderMain.LIST.MYCREATEDTROUBLES", "WorkOrderListViewWithCircuit",
                DoSecurityLimits("Work Order List View With Circuit"), DoSearchGroup("Work Order List View With Circuit"));
            AddViewListItem("Work Order List View With Phone", "WorkOrderMain.List.WithPhone",
                "WorkOrderMain.LIST.MYCREATEDTROUBLES", "WorkOrderListViewWithPhone",
                DoSecurityLimits("Work Order List View With Phone"), DoSearchGroup("Work Order List View With Phone"));
            AddViewListItem("Work Order List View Expanded", "WorkOrderMain.List.ByWorkCenter",
                "WorkOrderMain.LIST.MYCREATEDTROUBLES", "WorkOrderListViewExpanded",
                DoSecurityLimits("Work Order List View Expanded"), DoSearchGroup("Work Order List View Expanded"));
            AddViewListItem("Work Order Category", "WorkOrderCategory.List", "WorkOrderCategory.LIST",
                "WorkOrderCategory", DoSecurityLimits("Work Order Category"), DoSearchGroup("Work Order Category"));
            AddViewListItem("Work Order Note Category", "WorkOrderNoteCategory.List", "WorkOrderNoteCategory.LIST",
                "WorkOrderNoteCategory", DoSecurityLimits("Work Order Note Category"),
                DoSearchGroup("Work Order Note Category"));
        }

        /// <summary>
        /// Example for Work Order List View With Phone: the returned AND group holds the base's
        /// nested groups for that caption and the item IsTroubleTicket = True, with no
        /// Current_Status group from this class, unlike Work Order Main.
        /// </summary>
        internal override Group DoSearchGroup(string key)
        {
            switch (key)
            {
                case "Work Order Main":
                {
                    var group = new Group(" AND ");
                    // Groups is assigned before the item is added, and the assignment replaces the
                    // new Group's nested list rather than appending to it.
                    group.Groups = AddGroupsToSearchGroup(key);
                    // The value "True", typed Boolean, is the one condition that separates trouble
                    // tickets from ordinary orders in the shared table.
                    group.AddItem(new Item
                    {
                        Table = "", Field = "IsTroubleTicket", Caption = "", SearchType = "=", IsNull = false,
                        Value = "True",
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
                        Value = "True",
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
                        Value = "True",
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
                        Value = "True",
                        DisplayValue = "", DataType = "Boolean", CompareTable = "", CompareField = ""
                    });
                    return group;
                }
            }

            // Category captions and any caption not listed fall back to MenuBase.
            return base.DoSearchGroup(key);
        }

        /// <summary>
        /// Only Work Order Main gets a nested group here; the list views return whatever MenuBase
        /// gives for their captions.
        /// </summary>
        internal override List<Group> AddGroupsToSearchGroup(string key)
        {
            switch (key)
            {
                case "Work Order Main":
                {
                    // The group uses the OR separator, so each further status item added to it
                    // would admit its rows too; with one item it matches Current_Status = 0 only.
                    var group = new Group(" OR ");
                    // The value 0 is shown to the user as Open through DisplayValue.
                    group.AddItem(new Item
                    {
                        Table = "", Field = "Current_Status", Caption = "", SearchType = "=", IsNull = false,
                        Value = "0",
                        DisplayValue = "Open", DataType = "Int32", CompareTable = "", CompareField = ""
                    });
                    // A new list on each call keeps each view's nested groups separate.
                    return new List<Group> {group};
                }
            }

            return base.AddGroupsToSearchGroup(key);
        }

        /// <summary>
        /// Builds one LimitByOwnership association per handled caption and ties the limit to the
        /// creator GUID column of the table or view that caption lists, with AlwaysApply set to
        /// true.
        /// </summary>
        internal override List<SecurityMenuLimitAssociation> DoSecurityLimits(string key)
        {
            switch (key)
            {
                case "Work Order Main":
                {
                    var list = new List<SecurityMenuLimitAssociation>();
                    // The basic view places its limit on the Work_Order_Main table itself,
                    // matching the fourth argument it passes to AddViewListItem.
                    list.Add(new SecurityMenuLimitAssociation
                    {
                        LimitBySecurityKey = "LimitByOwnership", RelatedTableName = "Work_Order_Main",
                        RelatedFieldName = "Created_By_User_GUID", AlwaysApply = true
                    });
                    return list;
                }
                case "Work Order List View With Circuit":
                {
                    var list = new List<SecurityMenuLimitAssociation>();
                    // RelatedTableName equals the view's fourth AddViewListItem argument, so
                    // renaming one without the other would point the limit at a different source.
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

            // Captions with no case, including both category views, take MenuBase's limits.
            return base.DoSecurityLimits(key);
        }

        #endregion
    }
}
