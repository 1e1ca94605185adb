/*
 * Builds the active side of General Orders: six work-project list views, five of which get a fixed
 * filter testing a close-date field with " IS " and IsNull true. AddViewListItems calls
 * DoSearchGroup with each view name, and the override matches those names exactly to choose a
 * filter; "Work Project Note Category" has no case and gets the MenuBase group. Projects1
 * registers the same six views with the same keys and differs only in using " IS NOT ", so a view
 * added or renamed here is out of step with Projects1 unless changed there too.
 */
using System;
using Unique.CAIRS;
using Unique.CAIRS.Common;
using Unique.CAIRS.Editing;
using Unique.CAIRS.Ajax;
using Unique.LMT.BusinessObjects;
using Unique.Meta;
using Unique.CAIRS.Conversion;
using System.Collections.Generic;
using Unique.CTGB;
using Unique.Meta.MetaSearch;

namespace Unique.CAIRS.Menus
{
    public class Projects0 : MenuBase
    {
        public const string SharedMetaKey = "Projects0";
        public const string SharedDbKey = "Projects-0";

        /// <summary>
        /// SharedDbKey "Projects-0" goes first and the label "All Active General Orders" second.
        /// ParentKey "GeneralOrders" is the same parent Projects1 uses.
        /// </summary>
        public Projects0() : base(SharedDbKey, "All Active General Orders")
        {
            PrimaryTableSchemaKey = "WorkProject";
            Description = "All open General Orders.";
            ControlKey = "Views"; //No special services that need to be passed.
            ParentKey = "GeneralOrders";
        }

        public override void AddViewListItems()
        {
            // Each name goes to both DoSecurityLimits and DoSearchGroup, and the switch below adds
            // a filter only when the name matches a case label character for character.
            AddViewListItem("Work Project", "DisplayBasicMenuView.WorkProject", "PortalRequest.LIST", "WorkProject", DoSecurityLimits("Work Project"), DoSearchGroup("Work Project"));
            AddViewListItem("Work Project Note List", "WorkProjectNote.List.FromMenu", "PortalRequest.LIST.Notes", "WorkProjectNoteList", DoSecurityLimits("Work Project Note List"), DoSearchGroup("Work Project Note List"));
            AddViewListItem("Work Project Full Approval Status", "WorkOrderProjectResourceApproval.ListSummary", "WorkOrderProjectResourceApproval.LIST.Summary", "WorkProjectFullApprovalStatus", DoSecurityLimits("Work Project Full Approval Status"), DoSearchGroup("Work Project Full Approval Status"));
            AddViewListItem("Work Project Full Approval Status Components", "WorkOrderProject.ListComponents", "PortalRequest.LIST.Components", "WorkProjectFullApprovalStatusComponents", DoSecurityLimits("Work Project Full Approval Status Components"), DoSearchGroup("Work Project Full Approval Status Components"));
            AddViewListItem("Work Project Full Approval Status TCO", "WorkOrderProject.ListTCO", "PortalRequest.LIST.TCO", "WorkProjectFullApprovalStatusTCO", DoSecurityLimits("Work Project Full Approval Status TCO"), DoSearchGroup("Work Project Full Approval Status TCO"));
            AddViewListItem("Work Project Note Category", "WorkProjectNoteCategory.List", "WorkProjectNoteCategory.LIST", "WorkProjectNoteCategory", DoSecurityLimits("Work Project Note Category"), DoSearchGroup("Work Project Note Category"));
        }

        /// <summary>
        /// Each filtering case builds a new AND group with the nested groups from
        /// AddGroupsToSearchGroup for the same key, then appends fixed items. Every field is
        /// prefixed with that view's schema key, for example WorkProjectNoteList.Project_Close_Date
        /// for schema WorkProjectNoteList, so renaming a schema means renaming the prefix here.
        /// </summary>
        internal override Group DoSearchGroup(string key)
        {
            switch (key)
            {
                case "Work Project":
                    var result0 = new Group(" AND ");
                    result0.Groups = AddGroupsToSearchGroup(key);
                    // SearchType " IS " with IsNull true and empty Value and DataType makes this a
                    // null test on Project_Close_Date, not a value comparison. The spaces around
                    // IS are part of the string.
                    result0.AddItem(
                        new Item()
                        {
                            Table = "",
                            Field = "WorkProject.Project_Close_Date",
                            Caption = "",
                            SearchType = " IS ",
                            IsNull = true,
                            Value = "",
                            DisplayValue = "",
                            DataType = "",
                            CompareTable = "",
                            CompareField = ""
                        }
                    );
                    return result0;
                // The same null test as Work Project, on the note list's own Project_Close_Date
                // field.
                case "Work Project Note List":
                    var result1 = new Group(" AND ");
                    result1.Groups = AddGroupsToSearchGroup(key);
                    result1.AddItem(
                        new Item()
                        {
                            Table = "",
                            Field = "WorkProjectNoteList.Project_Close_Date",
                            Caption = "",
                            SearchType = " IS ",
                            IsNull = true,
                            Value = "",
                            DisplayValue = "",
                            DataType = "",
                            CompareTable = "",
                            CompareField = ""
                        }
                    );
                    return result1;
                // This is the only case with two items: a Byte equality test of
                // Resource_Approval_Status against "0", displayed as Pending_Review, and the
                // close-date null test. Both sit in the same " AND " group.
                case "Work Project Full Approval Status":
                    var result2 = new Group(" AND ");
                    result2.Groups = AddGroupsToSearchGroup(key);
                    result2.AddItem(
                        new Item()
                        {
                            Table = "",
                            Field = "WorkProjectFullApprovalStatus.Resource_Approval_Status",
                            Caption = "",
                            SearchType = "=",
                            IsNull = false,
                            Value = "0",
                            DisplayValue = "Pending_Review",
                            DataType = "Byte",
                            CompareTable = "",
                            CompareField = ""
                        }
                    );
                    // This view's column is Close_Date, not Project_Close_Date as in the first two
                    // cases.
                    result2.AddItem(
                        new Item()
                        {
                            Table = "",
                            Field = "WorkProjectFullApprovalStatus.Close_Date",
                            Caption = "",
                            SearchType = " IS ",
                            IsNull = true,
                            Value = "",
                            DisplayValue = "",
                            DataType = "",
                            CompareTable = "",
                            CompareField = ""
                        }
                    );
                    return result2;
                // The Components and TCO views each carry only the close-date null test, under
                // their own schema prefix.
                case "Work Project Full Approval Status Components":
                    var result3 = new Group(" AND ");
                    result3.Groups = AddGroupsToSearchGroup(key);
                    result3.AddItem(
                        new Item()
                        {
                            Table = "",
                            Field = "WorkProjectFullApprovalStatusComponents.Close_Date",
                            Caption = "",
                            SearchType = " IS ",
                            IsNull = true,
                            Value = "",
                            DisplayValue = "",
                            DataType = "",
                            CompareTable = "",
                            CompareField = ""
                        }
                    );
                    return result3;
                case "Work Project Full Approval Status TCO":
                    var result4 = new Group(" AND ");
                    result4.Groups = AddGroupsToSearchGroup(key);
                    result4.AddItem(
                        new Item()
                        {
                            Table = "",
                            Field = "WorkProjectFullApprovalStatusTCO.Close_Date",
                            Caption = "",
                            SearchType = " IS ",
                            IsNull = true,
                            Value = "",
                            DisplayValue = "",
                            DataType = "",
                            CompareTable = "",
                            CompareField = ""
                        }
                    );
                    return result4;
                // Reached by "Work Project Note Category" and by any name without a case, which
                // returns the MenuBase search group unchanged.
                default:
                    return base.DoSearchGroup(key);
            }
        }
    }
}
