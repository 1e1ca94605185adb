/*
 * Builds the history side of General Orders: the same six work-project views as Projects0, with
 * the same names, view keys, action keys, schemas and "GeneralOrders" parent. DoSearchGroup gives
 * five of them fixed filters that use " IS NOT " with IsNull true on each close-date field, the
 * inverse of the " IS " tests in Projects0. The approval-status view also keeps the
 * Resource_Approval_Status = "0" test exactly as Projects0 does. Names passed from
 * AddViewListItems select the case, so a renamed view needs its case label renamed too.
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
    public class Projects1 : MenuBase
    {
        public const string SharedMetaKey = "Projects1";
        public const string SharedDbKey = "Projects-1";

        /// <summary>
        /// Only the digit separates SharedDbKey "Projects-1" from Projects0's key, and the second
        /// argument is the label "General Order History".
        /// </summary>
        public Projects1() : base(SharedDbKey, "General Order History")
        {
            PrimaryTableSchemaKey = "WorkProject";
            Description = "All closed and cancelled General Orders.";
            ControlKey = "Views"; //No special services that need to be passed.
            ParentKey = "GeneralOrders";
        }

        public override void AddViewListItems()
        {
            // This list is identical to Projects0.AddViewListItems, so only the groups returned by
            // DoSearchGroup tell the two menus apart.
            AddViewListItem("Work Project", "DisplayBasicMenuView.WorkProject", "PortalRequest.LIST", "WorkProject", DoSecurityLimits("Work Project"), DoSearchGroup("Work Project"));
            AddViewListItem("Work Project Note List", "WorkProjectNote.List.FromMenu", "PortalRequest.LIST.Notes", "WorkProjectNoteList", DoSecurityLimits("Work Project Note List"), DoSearchGroup("Work Project Note List"));
            AddViewListItem("Work Project Full Approval Status", "WorkOrderProjectResourceApproval.ListSummary", "WorkOrderProjectResourceApproval.LIST.Summary", "WorkProjectFullApprovalStatus", DoSecurityLimits("Work Project Full Approval Status"), DoSearchGroup("Work Project Full Approval Status"));
            AddViewListItem("Work Project Full Approval Status Components", "WorkOrderProject.ListComponents", "PortalRequest.LIST.Components", "WorkProjectFullApprovalStatusComponents", DoSecurityLimits("Work Project Full Approval Status Components"), DoSearchGroup("Work Project Full Approval Status Components"));
            AddViewListItem("Work Project Full Approval Status TCO", "WorkOrderProject.ListTCO", "PortalRequest.LIST.TCO", "WorkProjectFullApprovalStatusTCO", DoSecurityLimits("Work Project Full Approval Status TCO"), DoSearchGroup("Work Project Full Approval Status TCO"));
            AddViewListItem("Work Project Note Category", "WorkProjectNoteCategory.List", "WorkProjectNoteCategory.LIST", "WorkProjectNoteCategory", DoSecurityLimits("Work Project Note Category"), DoSearchGroup("Work Project Note Category"));
        }

        /// <summary>
        /// Example: DoSearchGroup("Work Project") gives an AND group with the nested groups for
        /// "Work Project" and one item testing WorkProject.Project_Close_Date with " IS NOT " and
        /// IsNull true. "Work Project Note Category" goes to the default branch.
        /// </summary>
        internal override Group DoSearchGroup(string key)
        {
            switch (key)
            {
                case "Work Project":
                    var result0 = new Group(" AND ");
                    result0.Groups = AddGroupsToSearchGroup(key);
                    // IsNull stays true here as in Projects0, and only SearchType changes from "
                    // IS " to " IS NOT ". The null flag alone therefore does not separate open
                    // from closed.
                    result0.AddItem(
                        new Item()
                        {
                            Table = "",
                            Field = "WorkProject.Project_Close_Date",
                            Caption = "",
                            SearchType = " IS NOT ",
                            IsNull = true,
                            Value = "",
                            DisplayValue = "",
                            DataType = "",
                            CompareTable = "",
                            CompareField = ""
                        }
                    );
                    return result0;
                // The note list uses its own schema prefix, WorkProjectNoteList, on the same
                // Project_Close_Date column name.
                case "Work Project Note List":
                    var result1 = new Group(" AND ");
                    result1.Groups = AddGroupsToSearchGroup(key);
                    result1.AddItem(
                        new Item()
                        {
                            Table = "",
                            Field = "WorkProjectNoteList.Project_Close_Date",
                            Caption = "",
                            SearchType = " IS NOT ",
                            IsNull = true,
                            Value = "",
                            DisplayValue = "",
                            DataType = "",
                            CompareTable = "",
                            CompareField = ""
                        }
                    );
                    return result1;
                case "Work Project Full Approval Status":
                    var result2 = new Group(" AND ");
                    result2.Groups = AddGroupsToSearchGroup(key);
                    // This status item is the same as in Projects0, so the history view's filter
                    // also includes the test for status "0", labelled Pending_Review.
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
                    // The second item in the same AND group is the not-null test on Close_Date.
                    result2.AddItem(
                        new Item()
                        {
                            Table = "",
                            Field = "WorkProjectFullApprovalStatus.Close_Date",
                            Caption = "",
                            SearchType = " IS NOT ",
                            IsNull = true,
                            Value = "",
                            DisplayValue = "",
                            DataType = "",
                            CompareTable = "",
                            CompareField = ""
                        }
                    );
                    return result2;
                // The Components and TCO views each get only the not-null close-date test.
                case "Work Project Full Approval Status Components":
                    var result3 = new Group(" AND ");
                    result3.Groups = AddGroupsToSearchGroup(key);
                    result3.AddItem(
                        new Item()
                        {
                            Table = "",
                            Field = "WorkProjectFullApprovalStatusComponents.Close_Date",
                            Caption = "",
                            SearchType = " IS NOT ",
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
                            SearchType = " IS NOT ",
                            IsNull = true,
                            Value = "",
                            DisplayValue = "",
                            DataType = "",
                            CompareTable = "",
                            CompareField = ""
                        }
                    );
                    return result4;
                // "Work Project Note Category" and unknown names fall through to the MenuBase
                // group, as in Projects0.
                default:
                    return base.DoSearchGroup(key);
            }
        }
    }
}
