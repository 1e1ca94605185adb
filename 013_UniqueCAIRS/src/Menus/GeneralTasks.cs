/*
 * Defines the General Tasks menu under OrdersTroubles, enabled for Cairs7, with five views over
 * general tasks, their notes, orders, types and statuses. DoSearchGroup gives the note list and
 * order list default filters built from null tests on date fields. Every other caption is left to
 * the base class.
 */
using System;

using Unique.Meta.MetaSearch;
using Unique.UtilityBase;

namespace Unique.CAIRS.Menus
{
    public class GeneralTasks : MenuBase
    {
        public const string SharedMetaKey = "GeneralTasks";
        public const string SharedDbKey = "General Tasks";

        public GeneralTasks()
            : base(SharedDbKey, SharedDbKey)
        {
            PrimaryTableSchemaKey = "General_Task_Main";

            Description = "Manage general tasks for orders and tickets.";
            ControlKey = "Views";
            ParentKey = "OrdersTroubles";
            // The sibling GeneralOrders menu sets this flag to false.
            EnabledInCairs7 = true;
        }

        public override void AddViewListItems()
        {
            AddViewListItem("General Task Main", "DisplayBasicMenuView.GeneralTaskMain", "GeneralTask.LIST", "General_Task_Main", DoSecurityLimits("General Task Main"), DoSearchGroup("General Task Main"));
            AddViewListItem("General Task Note List", "GeneralTaskNotes.List.FromMenu", "GeneralTask.LIST.Notes", "GeneralTaskNoteList", DoSecurityLimits("General Task Note List"), DoSearchGroup("General Task Note List"));
            AddViewListItem("General Task Order List", "GeneralTaskOrderList.List", "GeneralTask.LIST.ByOrder", "GeneralTaskOrderList", DoSecurityLimits("General Task Order List"), DoSearchGroup("General Task Order List"));
            AddViewListItem("General Task Type", "GeneralTaskType.List", "GeneralTaskType.LIST", "GeneralTaskType", DoSecurityLimits("General Task Type"), DoSearchGroup("General Task Type"));
            AddViewListItem("General Task Status", "GeneralTaskStatus.List", "GeneralTaskStatus.LIST", "GeneralTaskStatus", DoSecurityLimits("General Task Status"), DoSearchGroup("General Task Status"));
        }

        /// <summary>
        /// Each matched caption gets a group with the " AND " connector. Its nested groups come
        /// from AddGroupsToSearchGroup, and it adds date null-tests on top.
        /// </summary>
        internal override Group DoSearchGroup(string key)
        {
            switch (key)
            {
                case "General Task Note List":
                    Group gntDefault = new Group(" AND ");
                    gntDefault.Groups = AddGroupsToSearchGroup(key);
                    // The operator is the text " IS " with IsNull true, giving Close_Date IS null.
                    // The note list therefore starts out limited to notes without a close date.
                    gntDefault.AddItem(new Item { Table = "", Field = "Close_Date", Caption = "", SearchType = " IS ", IsNull = true, Value = "", DisplayValue = "", DataType = "", CompareTable = "", CompareField = "" });
                    return gntDefault;

                case "General Task Order List":
                    Group gntDefault2 = new Group(" AND ");
                    gntDefault2.Groups = AddGroupsToSearchGroup(key);

                    gntDefault2.AddItem(new Item { Table = "", Field = "Order_Trouble_Close_Date", Caption = "", SearchType = " IS ", IsNull = true, Value = "", DisplayValue = "", DataType = "", CompareTable = "", CompareField = "" });
                    // The same IsNull flag with the " IS NOT " operator turns this into a not-null
                    // test. Together with the line above, an order appears only if it has an open
                    // date and no close date.
                    gntDefault2.AddItem(new Item { Table = "", Field = "Order_Trouble_Open_Date", Caption = "", SearchType = " IS NOT ", IsNull = true, Value = "", DisplayValue = "", DataType = "", CompareTable = "", CompareField = "" });

                    return gntDefault2;

                // "General Task Main", "General Task Type" and "General Task Status" take the base
                // filter.
                default:
                    return base.DoSearchGroup(key);
            }
        }
    }
}
