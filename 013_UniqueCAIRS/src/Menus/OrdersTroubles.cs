/*
 * Declares a group of menu entries, each a MenuBase subclass that sets its keys, description,
 * ControlKey and ParentKey in its constructor and then fills itself through overrides. Grouping
 * entries (OrdersTroubles, OrganizationMain, TollTickets) create child entry objects in
 * AddChildListItems. Those children point back through ParentKey, which equals the parent's
 * SharedMetaKey: OrganizationMain adds Organizations, PhoneBook and TollTickets, and each sets
 * ParentKey "OrganizationMain". Leaf entries register list views with AddViewListItem, passing a
 * name, view key, action key and schema key, plus the DoSecurityLimits and DoSearchGroup results
 * for a key string. PaymentImport also overrides DoSearchGroup to add a fixed filter for one view.
 */
using System;
using System.Collections.Generic;
using Unique.LMT.BusinessObjects;
using Unique.Meta;
using Unique.Meta.MetaSearch;
using Unique.CAIRS.Common;

namespace Unique.CAIRS.Menus
{
    public class OrdersTroubles : MenuBase
    {
        /// <summary>
        /// SharedMetaKey is the string other entries put in ParentKey to sit under this one;
        /// PreventiveMaintenanceJobs uses "OrdersTroubles". SharedDbKey is handed to the base
        /// constructor as both arguments.
        /// </summary>
        public const string SharedMetaKey = "OrdersTroubles";
        public const string SharedDbKey = "Orders/Troubles";

        public OrdersTroubles() : base(SharedDbKey, SharedDbKey)
        {
            PrimaryTableSchemaKey = "";
            Description = "Manage assignment data in the system using a work order.  Report on problems using trouble tickets.";
            ControlKey = "SubMenu";
            ParentKey = "cairs";
        }

        /// <summary>
        /// Builds a new instance of each child on every call and adds them in this order. Children
        /// shown in this document, such as PreventiveMaintenanceJobs, set ParentKey to
        /// "OrdersTroubles", so renaming SharedMetaKey means changing them too.
        /// </summary>
        public override void AddChildListItems()
        {
            AddChildListItem(new Tickets());
            AddChildListItem(new Orders());
            AddChildListItem(new Troubles());
            AddChildListItem(new GeneralOrders());
            AddChildListItem(new GeneralTasks());
            AddChildListItem(new PreventiveMaintenanceJobs());
            AddChildListItem(new OrderReports());
        }
    }

    /// <summary>
    /// Hangs under "DataSyncCenter" and is not among the children OrdersTroubles adds.
    /// </summary>
    public class OrdersTroublesSync : MenuBase
    {
        public const string SharedMetaKey = "OrdersTroublesSync";
        public const string SharedDbKey = "Orders/Troubles Sync";

        /// <summary>
        /// The second base argument is built by concatenation as "Orders/Troubles Sync (DEBUG)",
        /// while the first stays "Orders/Troubles Sync".
        /// </summary>
        public OrdersTroublesSync() : base(SharedDbKey, SharedDbKey + " (DEBUG)")
        {
            PrimaryTableSchemaKey = "WorkOrderExternalSystemSyncMain";
            Description = "Integrate Cairs.net Orders and Troubles with an external system.";
            ControlKey = "Standard"; //No special services that need to be passed.
            ParentKey = "DataSyncCenter";
        }

        public override void AddViewListItems()
        {
            // The schema argument repeats PrimaryTableSchemaKey as a literal, so the two must be
            // changed together.
            AddViewListItem("Work Order External System Sync Main", "WorkOrderExternalSystemSync.List", "WorkOrderExternalSystemSync.LIST", "WorkOrderExternalSystemSyncMain", DoSecurityLimits("Work Order External System Sync Main"), DoSearchGroup("Work Order External System Sync Main"));
        }
    }

    public class OrganizationLevels : MenuBase
    {
        public const string SharedMetaKey = "OrganizationLevels";
        public const string SharedDbKey = "Organization Levels";

        public OrganizationLevels() : base(SharedDbKey, SharedDbKey)
        {
            PrimaryTableSchemaKey = "OrgLevel";
            Description = "Administrators define the hierarchal relationship of organizations, for example, Organization, Sub-Organization, Department, Unit.";
            ControlKey = "Views";
            ParentKey = "SystemSettings";
        }

        public override void AddViewListItems()
        {
            // The item is named with SharedDbKey ("Organization Levels"), but the security and
            // search lookups use "Org Level". The schema argument reads the PrimaryTableSchemaKey
            // property, "OrgLevel" as set in the constructor.
            AddViewListItem(SharedDbKey, "DisplayBasicMenuView.OrgLevel", "OrgLevel.LIST", PrimaryTableSchemaKey, DoSecurityLimits("Org Level"), DoSearchGroup("Org Level"));
        }
    }

    public class OrganizationMain : MenuBase
    {
        public const string SharedMetaKey = "OrganizationMain";
        public const string SharedDbKey = "Organization Main";

        /// <summary>
        /// SharedDbKey goes first and the literal "Directory/Organization" second, so here the two
        /// base arguments differ.
        /// </summary>
        public OrganizationMain() : base(SharedDbKey, "Directory/Organization")
        {
            PrimaryTableSchemaKey = "";
            Description = "Manage directory and organizations.";
            ControlKey = "SubMenu";
            ParentKey = "cairs";
        }

        //AddChildListItems
        public override void AddChildListItems()
        {
            // Organizations, PhoneBook and TollTickets each set ParentKey "OrganizationMain",
            // which equals this class's SharedMetaKey.
            AddChildListItem(new Organizations());
            AddChildListItem(new DSNDirectory());
            AddChildListItem(new PhoneBook());
            AddChildListItem(new TollTickets());
        }
    }

    public class Organizations : MenuBase
    {
        public const string SharedMetaKey = "Organizations";
        public const string SharedDbKey = "Organizations";

        public Organizations() : base(SharedDbKey, SharedDbKey)
        {
            PrimaryTableSchemaKey = "OrgData";
            Description = "Manage organizations";
            ControlKey = "Views"; //No special services that need to be passed.
            ParentKey = "OrganizationMain";
        }

        //AddViewListItems
        public override void AddViewListItems()
        {
            // "Org Data" is both the item name and the key for DoSecurityLimits and DoSearchGroup.
            // The schema argument reads PrimaryTableSchemaKey, "OrgData".
            AddViewListItem("Org Data", "DisplayBasicMenuView.OrgData", "Organization.LIST", PrimaryTableSchemaKey, DoSecurityLimits("Org Data"), DoSearchGroup("Org Data"));
        }
    }

    public class PassthroughDevices : MenuBase
    {
        public const string SharedMetaKey = "PassthroughDevices";
        public const string SharedDbKey = "PassthroughDevices";

        /// <summary>
        /// Passes SharedMetaKey rather than SharedDbKey. Both constants hold "PassthroughDevices",
        /// so the base receives the same first argument either way.
        /// </summary>
        public PassthroughDevices() : base(SharedMetaKey, "Passthrough Devices")
        {
            PrimaryTableSchemaKey = "PassthroughDevice";
            Description = "Manage Passthrough Device Settings";
            ControlKey = "Standard";
            ParentKey = "SwitchMain";
        }

        public override void AddViewListItems()
        {
            // Both items share view key "PassthroughDevice.List" and differ in name, action key
            // and schema ("PassthroughDevice" versus "PassthroughDeviceList"). Each name is reused
            // as its own security and search key.
            AddViewListItem("Passthrough Device", "PassthroughDevice.List", "Actions.PassthroughDevice.LIST", "PassthroughDevice", DoSecurityLimits("Passthrough Device"), DoSearchGroup("Passthrough Device"));
            AddViewListItem("Passthrough Device List", "PassthroughDevice.List", "PassthroughDevice.LIST", "PassthroughDeviceList", DoSecurityLimits("Passthrough Device List"), DoSearchGroup("Passthrough Device List"));
        }
    }

    public class PaymentHistory : MenuBase
    {
        public const string SharedMetaKey = "PaymentHistory";
        public const string SharedDbKey = "Payment History";

        public PaymentHistory() : base(SharedDbKey, SharedDbKey)
        {
            // The primary schema key is empty, yet the one view below uses schema
            // "BillingAccountFundingList". EnabledInCairs7 is switched off for this entry.
            PrimaryTableSchemaKey = "";
            Description = "View and search all payment history.";
            ControlKey = "Standard";
            ParentKey = "AccountingReports";
            EnabledInCairs7 = false;
        }

        public override void AddViewListItems()
        {
            AddViewListItem("Billing Account Funding List", "BillingAccountFunding.List.Summary", "BillingAccountFunding.LIST.PaymentSummary", "BillingAccountFundingList", DoSecurityLimits("Billing Account Funding List"), DoSearchGroup("Billing Account Funding List"));
        }
    }

    public class PaymentImport : MenuBase
    {
        public const string SharedMetaKey = "PaymentImport";
        public const string SharedDbKey = "Payment Import";

        public PaymentImport() : base(SharedDbKey, SharedDbKey)
        {
            PrimaryTableSchemaKey = "ImportProject";
            Description = "Import Account Payments.";
            ControlKey = "Views";
            ParentKey = "AccountingTools";
        }

        public override void AddViewListItems()
        {
            AddViewListItem("Import Project", "Import.List", "Import.LIST", "ImportProject", DoSecurityLimits("Import Project"), DoSearchGroup("Import Project"));
        }

        /// <summary>
        /// The switch compares strings exactly and case-sensitively, so the label must match the
        /// name passed from AddViewListItems; any other key returns the base result. Example:
        /// "Import Project" yields an AND group with its nested groups plus Action =
        /// "BillingAccountFunding", while "Import project" falls to base.DoSearchGroup.
        /// </summary>
        internal override Group DoSearchGroup(string key)
        {
            switch (key)
            {
                case "Import Project":
                    // The group is built with the " AND " joiner and gets the nested groups for
                    // the same key before the fixed item is appended.
                    var result0 = new Group(" AND ");
                    result0.Groups = AddGroupsToSearchGroup(key);
                    // Field "Action" has an empty Table and no schema prefix, unlike the prefixed
                    // fields in the Projects menus. It is compared with "=" as a String against
                    // "BillingAccountFunding".
                    result0.AddItem(
                        new Item()
                        {
                            Table = "",
                            Field = "Action",
                            Caption = "",
                            SearchType = "=",
                            IsNull = false,
                            Value = "BillingAccountFunding",
                            DisplayValue = "",
                            DataType = "String",
                            CompareTable = "",
                            CompareField = ""
                        }
                    );
                    return result0;
                default:
                    return base.DoSearchGroup(key);
            }
        }
    }

    public class PhoneBook : MenuBase
    {
        public const string SharedMetaKey = "PhoneBook";
        public const string SharedDbKey = "PhoneBook";

        /// <summary>
        /// SharedMetaKey and SharedDbKey both hold "PhoneBook", so using the meta key here gives
        /// the base the same first argument.
        /// </summary>
        public PhoneBook() : base(SharedMetaKey, "Phone Book")
        {
            PrimaryTableSchemaKey = "PhoneBookListing";
            Description = "View and Manage the phone book.";
            ControlKey = "Views"; //No special services that need to be passed.
            ParentKey = "OrganizationMain";
        }

        public override void AddViewListItems()
        {
            // Five views. "Phone Book Listing" and "Phone Book Listing View" share action key
            // "PhoneBookListing.LIST" but differ in view key and schema, and every name doubles as
            // its own security and search key.
            AddViewListItem("Phone Book Listing", "DisplayBasicMenuView.PhoneBookListing", "PhoneBookListing.LIST", "PhoneBookListing", DoSecurityLimits("Phone Book Listing"), DoSearchGroup("Phone Book Listing"));
            AddViewListItem("Phone Book Section", "PhoneBookSection.List", "PhoneBookSection.LIST", "PhoneBookSection", DoSecurityLimits("Phone Book Section"), DoSearchGroup("Phone Book Section"));
            AddViewListItem("Phone Book Listing Not In Section", "PhoneBookListing.List.ListingNotInSection", "PhoneBookListing.LIST.NotAssignedToSection", "PhoneBookListingNotInSection", DoSecurityLimits("Phone Book Listing Not In Section"), DoSearchGroup("Phone Book Listing Not In Section"));
            AddViewListItem("Phone Book Listing View", "PhoneBookListing.List", "PhoneBookListing.LIST", "PhoneBookListingView", DoSecurityLimits("Phone Book Listing View"), DoSearchGroup("Phone Book Listing View"));
            AddViewListItem("Phone Book Switch Directory Difference", "PhoneBookSwitchDirectoryDifference.List", "PhoneBookListing.LIST.PhoneBookSwitchDirectoryDifference", "PhoneBookSwitchDirectoryDifference", DoSecurityLimits("Phone Book Switch Directory Difference"), DoSearchGroup("Phone Book Switch Directory Difference"));
        }
    }

    public class TollTickets : MenuBase
    {
        public const string SharedMetaKey = "TollTickets";
        public const string SharedDbKey = "Toll Tickets";

        public TollTickets() : base(SharedDbKey, SharedDbKey)
        {
            PrimaryTableSchemaKey = "";
            Description = "Toll Ticket Menu.";
            ControlKey = "Standard"; //No special services that need to be passed.
            ParentKey = "OrganizationMain";
            // Pairs the system setting name "UseTollTicketOption" with a list holding the string
            // "True", not a bool.
            SystemSettingsVisibility = new Dictionary<string, List<string>>()
            {
                { "UseTollTicketOption", new List<string>{"True"}}
            };
        }

        /// <summary>
        /// Both children set ParentKey "TollTickets", which is this class's SharedMetaKey.
        /// </summary>
        public override void AddChildListItems()
        {
            AddChildListItem(new TollTicketsViews());
            AddChildListItem(new TCOGroupsControlNumbers());
        }
    }

    /// <summary>
    /// Sets keys only and overrides neither AddViewListItems nor AddChildListItems, so both fall
    /// back to the MenuBase implementations.
    /// </summary>
    public class TollTicketsViews : MenuBase
    {
        public const string SharedMetaKey = "TollTicketsViews";
        public const string SharedDbKey = "Toll Tickets Views";

        public TollTicketsViews() : base(SharedDbKey, SharedDbKey)
        {
            PrimaryTableSchemaKey = "TollTicketMain";
            Description = "Toll Ticket views: Active, Complete & Void";
            ControlKey = "Standard"; //No special services that need to be passed.
            ParentKey = "TollTickets";
        }
    }

    /// <summary>
    /// Like TollTicketsViews, this sets keys only and has no overrides. The apostrophe in
    /// SharedDbKey is part of the string handed to the base.
    /// </summary>
    public class TCOGroupsControlNumbers : MenuBase
    {
        public const string SharedMetaKey = "TCOGroupsControlNumbers";
        public const string SharedDbKey = "TCO Groups' Control Numbers";

        public TCOGroupsControlNumbers() : base(SharedDbKey, SharedDbKey)
        {
            PrimaryTableSchemaKey = "TollTicketControlNumbers";
            Description = "TCO Control Numbers";
            ControlKey = "Standard"; //No special services that need to be passed.
            ParentKey = "TollTickets";
        }
    }
}
