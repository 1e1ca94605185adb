/*
 * Registers three preventive-maintenance list views under the entry whose SharedMetaKey is
 * "OrdersTroubles", which adds this class in its AddChildListItems. Each view name is passed on as
 * its own security and search key, and DoSearchGroup is not overridden, so the MenuBase result is
 * used.
 */
using System;
using System.Collections.Generic;
using Unique.LMT.BusinessObjects;
using Unique.Meta;
using Unique.Meta.MetaSearch;
using Unique.CTGB;
using Unique.CAIRS.Ajax.OrdersTroublesSearchFields;

namespace Unique.CAIRS.Menus
{
    public class PreventiveMaintenanceJobs : MenuBase
    {
        public const string SharedMetaKey = "PreventiveMaintenanceJobs";
        public const string SharedDbKey = "Preventive Maintenance Jobs";

        public PreventiveMaintenanceJobs() : base(SharedDbKey, SharedDbKey)
        {
            PrimaryTableSchemaKey = "PreventiveMaintenanceJobMain";
            Description = "Schedule and Manage Preventive Maintenance Jobs";
            ControlKey = "Views"; //No special services that need to be passed.
            ParentKey = "OrdersTroubles";
        }

        public override void AddViewListItems()
        {
            AddViewListItem("Preventive Maintenance Job Main", "PreventiveMaintenanceJobMain.List", "Actions.PreventiveMaintenanceJobMain.LIST", "PreventiveMaintenanceJobMain", DoSecurityLimits("Preventive Maintenance Job Main"), DoSearchGroup("Preventive Maintenance Job Main"));
            AddViewListItem("Preventive Maintenance Job List", "PreventiveMaintenanceJob.List", "PreventiveMaintenanceJob.LIST", "PreventiveMaintenanceJobList", DoSecurityLimits("Preventive Maintenance Job List"), DoSearchGroup("Preventive Maintenance Job List"));
            // Schema "PM_Job_Type" does not follow the name-without-spaces pattern of the other
            // two items, so it cannot be derived from the view name.
            AddViewListItem("Preventive Maintenance Job Type", "PreventiveMaintenanceJobType.List", "PreventiveMaintenanceJobType.LIST", "PM_Job_Type", DoSecurityLimits("Preventive Maintenance Job Type"), DoSearchGroup("Preventive Maintenance Job Type"));
        }
    }
}
