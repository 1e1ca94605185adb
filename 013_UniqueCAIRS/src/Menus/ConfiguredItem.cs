/*
 * Defines a tree of menu nodes, each a MenuBase subclass whose constructor fixes its key, title,
 * description, control key, parent key and primary table schema key, and whose overrides register
 * what the node holds. Grouping nodes override AddChildListItems and construct their children
 * directly. Leaf nodes override AddViewListItems and register one entry per list view, handing
 * each entry the results of DoSecurityLimits and DoSearchGroup computed for that entry's key
 * string. A few nodes override DoSearchGroup to attach a fixed filter item for one key and pass
 * every other key to the base implementation; because AddViewListItems calls DoSearchGroup through
 * virtual dispatch, the override applies only when the key string passed there matches its case
 * label exactly. Nodes refer to parents only by string, as ConfiguredItemByAccount does through a
 * ParentKey equal to the key ConfiguredItem passes to its base constructor.
 */
using System;
using System.Collections.Generic;
using Unique.Meta.MetaSearch;

namespace Unique.CAIRS.Menus
{
    /// <summary>
    /// Groups child menus rather than list views: it overrides only AddChildListItems, and its base
    /// key "ConfiguredItem" is the string that ConfiguredItemByAccount uses as its ParentKey.
    /// </summary>
    public class ConfiguredItem : MenuBase
    {
        //----------------------------------------------------------------
        #region Private/Public Variables
        public const string SharedMetaKey = "ConfiguredItem";
        /// <summary>
        /// Same value as SharedMetaKey and as the first base constructor argument; every class in
        /// this file passes a string equal to its own SharedDbKey as that first argument, so a
        /// rename has to change both places together.
        /// </summary>
        public const string SharedDbKey = "ConfiguredItem";
        //----------------------------------------------------------------
        #endregion Global Variables/Properties
        //----------------------------------------------------------------
        #region Public Subs/Functions


        public ConfiguredItem()
        : base("ConfiguredItem", "Configured Items")
        {
            // Left empty; unlike the leaf menus below, this node registers no view entries whose
            // meta key a table key could match, only children.
            this.PrimaryTableSchemaKey = "";
            this.Description = "Manage configured set devices and related feature packages.  Manage configured circuits.";
            // Set to "Standard" even though this node only adds children, whereas DataSyncCenter,
            // which has the same shape, uses "SubMenu".
            this.ControlKey = "Standard";
            this.ParentKey = "cairs";
        }
        /// <summary>
        /// Constructs a fresh instance of each of the fourteen child menus every time it runs, in
        /// the fixed order written here; the children are not cached between calls.
        /// </summary>
        public override void AddChildListItems()
        {
            this.AddChildListItem(new StandardSetRoot());
            this.AddChildListItem(new Cisco());
            this.AddChildListItem(new Avaya());
            this.AddChildListItem(new CALTETIX());
            this.AddChildListItem(new SetManagement());
            this.AddChildListItem(new NetworkDevice());
            this.AddChildListItem(new AuthorizationCodes());
            this.AddChildListItem(new Circuits());
            this.AddChildListItem(new CellPhone());
            this.AddChildListItem(new LandRadioKey());
            this.AddChildListItem(new HardwareKey());
            this.AddChildListItem(new AssignedInventory());
            // ConfiguredItemByAccount sets its ParentKey to "ConfiguredItem", matching this node's
            // base key, so the child points back to the node that adds it.
            this.AddChildListItem(new ConfiguredItemByAccount());
            this.AddChildListItem(new BulkImportProject());
        }
        #endregion Public Subs/Functions
    }

    /// <summary>
    /// Leaf menu for account assignments with two views: billed assignments, and its own list keyed
    /// by SharedDbKey. Unlike the Official and Unofficial variants below, it does not override
    /// DoSearchGroup, so both views get whatever the base implementation returns for their keys.
    /// </summary>
    public class ConfiguredItemByAccount : MenuBase
    {
        /// <summary>
        /// Passed as the meta key of this class's own view entry; it has no spaces, unlike
        /// SharedDbKey, and the two go into different argument positions.
        /// </summary>
        public const string SharedMetaKey = "ConfiguredItemByAccount";
        /// <summary>
        /// Passed as the view key and to DoSecurityLimits and DoSearchGroup; the Official and
        /// Unofficial classes pass this same literal for their second view, and their DoSearchGroup
        /// overrides match on it.
        /// </summary>
        public const string SharedDbKey = "Configured Item By Account";
        public ConfiguredItemByAccount()
        : base("Configured Item By Account", "Accounting Entries")
        {
            // Matches the meta key of the first view entry, "BilledAssignment"; most leaf menus
            // here pair the primary table key with one of their own view entries' meta keys in
            // this way.
            this.PrimaryTableSchemaKey = "BilledAssignment";
            this.Description = "View or change assigned accounts - Accounts that are assigned to items and the related billing start and end dates.  Related equipment and services can also be viewed and changed when the assigned account record is opened.";
            this.ControlKey = "Standard";
            this.ParentKey = "ConfiguredItem";
        }

        /// <summary>
        /// Registers two views, each built from a key string, two list name strings and a meta key,
        /// plus DoSecurityLimits and DoSearchGroup evaluated for that same key at the moment the
        /// entry is added.
        /// </summary>
        public override void AddViewListItems()
        {
            // Keyed "Billed Assignment" with meta key "BilledAssignment"; this class has no
            // DoSearchGroup override, so the base group is used.
            this.AddViewListItem("Billed Assignment", "BilledAssignment.List", "Actions.BilledAssignment.LIST", "BilledAssignment", this.DoSecurityLimits("Billed Assignment"), this.DoSearchGroup("Billed Assignment"));
            // Uses the class constants, so the key and meta key follow any change to SharedDbKey
            // or SharedMetaKey.
            this.AddViewListItem(SharedDbKey, "ConfiguredItemByAccount.List", "ConfiguredItemByAccount.LIST", SharedMetaKey, this.DoSecurityLimits(SharedDbKey), this.DoSearchGroup(SharedDbKey));
        }
    }


    /// <summary>
    /// Same two views as ConfiguredItemByAccount, but parented under "OfficialAccounting" and with
    /// a DoSearchGroup override that adds an Account_Type item valued "1" to the account list's
    /// search group. Its own SharedDbKey is not used as a view key, so the filter is tied to the
    /// plain "Configured Item By Account" string.
    /// </summary>
    public class ConfiguredItemByAccountOfficial : MenuBase
    {
        public const string SharedMetaKey = "ConfiguredItemByAccountOfficial";
        public const string SharedDbKey = "Configured Item By Account - Official";
        public ConfiguredItemByAccountOfficial()
        : base("Configured Item By Account - Official", "Accounting Entries - Official")
        {
            this.PrimaryTableSchemaKey = "BilledAssignment";
            this.Description = "View or change assigned accounts - Accounts that are assigned to items and the related billing start and end dates.  Related equipment and services can also be viewed and changed when the assigned account record is opened.";
            this.ControlKey = "Standard";
            // The parent string and the filter value are the only differences from the Unofficial
            // class, which uses "UnofficialAccounting" and "0".
            this.ParentKey = "OfficialAccounting";
        }
        public override void AddViewListItems()
        {
            // The "Billed Assignment" key reaches the default branch of DoSearchGroup below, so
            // this view gets the base group unchanged.
            AddViewListItem("Billed Assignment", "BilledAssignment.List", "Actions.BilledAssignment.LIST", "BilledAssignment", DoSecurityLimits("Billed Assignment"), DoSearchGroup("Billed Assignment"));
            // Passes the un-suffixed key rather than SharedDbKey; DoSearchGroup below matches this
            // exact literal, so changing one without the other drops the Account_Type item and
            // falls through to the base group.
            AddViewListItem("Configured Item By Account", "ConfiguredItemByAccount.List", "ConfiguredItemByAccount.LIST", "ConfiguredItemByAccount", DoSecurityLimits("Configured Item By Account"), DoSearchGroup("Configured Item By Account"));
        }
        /// <summary>
        /// Returns a newly built Group for the account list key and the base result for any other
        /// key; C# switch on a string compares exactly and case-sensitively, so "configured item by
        /// account" would not match.
        /// </summary>
        internal override Group DoSearchGroup(string key)
        {
            switch (key)
            {
                case "Configured Item By Account":
                    // Constructed with " AND ", the same argument every DoSearchGroup override in
                    // this file uses.
                    Group g = new Group(" AND ");
                    //add default searches
                    g.Groups = this.AddGroupsToSearchGroup(key);
                    // Added after the groups from AddGroupsToSearchGroup are assigned, so the
                    // fixed item joins whatever that call returned for this key; the value "1"
                    // carries the display label "Official" and DataType Byte.
                    g.AddItem(new Item() { Table = "", Field = "Account_Type", Caption = "", SearchType = "=", IsNull = false, Value = "1", DisplayValue = "Official", DataType = "Byte", CompareTable = "", CompareField = "" });
                    return g;
                default:
                    // Every other key, including "Billed Assignment", gets the base group
                    // unchanged.
                    return base.DoSearchGroup(key);
            }
        }
    }

    /// <summary>
    /// Mirror of the Official class: identical views, parented under "UnofficialAccounting", with
    /// the same DoSearchGroup shape but Account_Type set to "0".
    /// </summary>
    public class ConfiguredItemByAccountUnofficial : MenuBase
    {
        public const string SharedMetaKey = "ConfiguredItemByAccountUnofficial";
        public const string SharedDbKey = "Configured Item By Account - Unofficial";
        public ConfiguredItemByAccountUnofficial()
        : base("Configured Item By Account - Unofficial", "Accounting Entries - Unofficial")
        {
            this.PrimaryTableSchemaKey = "BilledAssignment";
            this.Description = "View or change assigned accounts - Accounts that are assigned to items and the related billing start and end dates.  Related equipment and services can also be viewed and changed when the assigned account record is opened.";
            this.ControlKey = "Standard";
            // The only constructor setting that differs from the Official class.
            this.ParentKey = "UnofficialAccounting";
        }
        public override void AddViewListItems()
        {
            // Reaches the default branch of DoSearchGroup, so no Account_Type item is added to
            // this view.
            AddViewListItem("Billed Assignment", "BilledAssignment.List", "Actions.BilledAssignment.LIST", "BilledAssignment", DoSecurityLimits("Billed Assignment"), DoSearchGroup("Billed Assignment"));
            // Same un-suffixed key as the Official class; the case label in DoSearchGroup depends
            // on this exact string.
            AddViewListItem("Configured Item By Account", "ConfiguredItemByAccount.List", "ConfiguredItemByAccount.LIST", "ConfiguredItemByAccount", DoSecurityLimits("Configured Item By Account"), DoSearchGroup("Configured Item By Account"));
        }
        /// <summary>
        /// Builds a new Group object on each call for the account list key, so repeated calls for
        /// that key never return the same object.
        /// </summary>
        internal override Group DoSearchGroup(string key)
        {
            switch (key)
            {
                case "Configured Item By Account":
                    Group g = new Group(" AND ");
                    //add default searches
                    g.Groups = this.AddGroupsToSearchGroup(key);
                    // Value "0" labelled "Unofficial"; the Official filter uses "1" on the same
                    // Account_Type field, so the two filters differ only in this value and its
                    // label.
                    g.AddItem(new Item() { Table = "", Field = "Account_Type", Caption = "", SearchType = "=", IsNull = false, Value = "0", DisplayValue = "Unofficial", DataType = "Byte", CompareTable = "", CompareField = "" });
                    return g;
                default:
                    return base.DoSearchGroup(key);
            }
        }
    }

    /// <summary>
    /// Leaf menu under "SetManagement" with fourteen set-related views; only the "Directory Number
    /// Assigned" view gets an extra fixed filter.
    /// </summary>
    public class ConfiguredSets : MenuBase
    {
        //----------------------------------------------------------------
        #region Private/Public Variables
        public const string SharedMetaKey = "ConfiguredSets";
        /// <summary>
        /// Used as the key of the fourth view entry, placed among the hard-coded keys.
        /// </summary>
        public const string SharedDbKey = "Configured Sets";
        //----------------------------------------------------------------
        #endregion Global Variables/Properties
        //----------------------------------------------------------------
        #region Public Subs/Functions


        public ConfiguredSets()
        : base("Configured Sets", "Configured Sets")
        {
            // Matches the meta key of the first view, "SetMain", the same table key the Directory
            // menu uses.
            this.PrimaryTableSchemaKey = "SetMain";
            this.Description = "Set devices that have been configured, and are in use in the field.";
            this.ControlKey = "Standard";
            this.ParentKey = "SetManagement";
        }

        public override void AddViewListItems()
        {
            // Keyed "Set Main", the same first entry the Directory menu registers.
            this.AddViewListItem("Set Main", "SetMain.List", "Actions.SetMain.LIST", "SetMain", this.DoSecurityLimits("Set Main"), this.DoSearchGroup("Set Main"));
            // Shares its key and second argument with the Directory menu's entry of this name but
            // passes "ConfiguredSetsLocation.LIST" as the third argument, so the same key yields
            // different entries in the two menus.
            this.AddViewListItem("Primary Number On Set", "DisplayBasicMenuView.ListSetDevice", "ConfiguredSetsLocation.LIST", "PrimaryNumberOnSet", this.DoSecurityLimits("Primary Number On Set"), this.DoSearchGroup("Primary Number On Set"));
            this.AddViewListItem("Set Management List", "SetManagement.List", "SetManagement.LIST", "SetManagementList", this.DoSecurityLimits("Set Management List"), this.DoSearchGroup("Set Management List"));
            this.AddViewListItem(SharedDbKey, "ConfiguredSets.List", "ConfiguredSets.LIST", SharedMetaKey, this.DoSecurityLimits(SharedDbKey), this.DoSearchGroup(SharedDbKey));
            this.AddViewListItem("Configured Sets Switch", "ConfiguredSetsSwitch.List", "ConfiguredSetsSwitch.LIST", "ConfiguredSetsSwitch", this.DoSecurityLimits("Configured Sets Switch"), this.DoSearchGroup("Configured Sets Switch"));
            this.AddViewListItem("Multiple Appearance Listings", "ConfiguredSetsMultiples.List", "ConfiguredSetsMultiples.LIST", "MultipleAppearanceListings", this.DoSecurityLimits("Multiple Appearance Listings"), this.DoSearchGroup("Multiple Appearance Listings"));
            this.AddViewListItem("Configured Set By Call Pickup Group", "ConfiguredSetByCallPickupGroup.List", "SetManagement.LIST.CallPickupGroup", "ConfiguredSetByCallPickupGroup", this.DoSecurityLimits("Configured Set By Call Pickup Group"), this.DoSearchGroup("Configured Set By Call Pickup Group"));
            this.AddViewListItem("Configured Set Switch Hunt Group", "ConfiguredSetsSwitchHunt.List", "ConfiguredSetsSwitchHunt.LIST", "ConfiguredSetSwitchHuntGroup", this.DoSecurityLimits("Configured Set Switch Hunt Group"), this.DoSearchGroup("Configured Set Switch Hunt Group"));
            this.AddViewListItem("Pending Scripts Sets", "PendingScriptsSets.List", "PendingScriptsSets.LIST", "PendingScriptsSets", this.DoSecurityLimits("Pending Scripts Sets"), this.DoSearchGroup("Pending Scripts Sets"));
            this.AddViewListItem("User Activity Log Deleted Set List", "UserActivityLogDeletedSet.List", "UserActivityLogDeletedSet.LIST", "UserActivityLogDeletedSetList", this.DoSecurityLimits("User Activity Log Deleted Set List"), this.DoSearchGroup("User Activity Log Deleted Set List"));
            // This key must stay equal to the case label in DoSearchGroup, or the
            // Active_Or_Suspended item is not added.
            this.AddViewListItem("Directory Number Assigned", "DirectoryNumberAssigned.List", "DirectoryNumberAssigned.LIST", "DirectoryNumberAssigned", this.DoSecurityLimits("Directory Number Assigned"), this.DoSearchGroup("Directory Number Assigned"));
            this.AddViewListItem("Configured Base Set", "ConfiguredBaseSet.List", "ConfiguredBaseSet.LIST", "ConfiguredBaseSet", this.DoSecurityLimits("Configured Base Set"), this.DoSearchGroup("Configured Base Set"));
            this.AddViewListItem("Configured Sets Location", "Auto.ConfiguredSets.ConfiguredSetsLocation.List", "ConfiguredSetsLocation.LIST.Summary", "ConfiguredSetsLocation", this.DoSecurityLimits("Configured Sets Location"), this.DoSearchGroup("Configured Sets Location"));
            this.AddViewListItem("Configured Sets Location Misc", "SetManagement.List.SimpleMisc", "SetManagement.LIST.SimpleMisc", "ConfiguredSetsLocationMisc", this.DoSecurityLimits("Configured Sets Location Misc"), this.DoSearchGroup("Configured Sets Location Misc"));
        }
        /// <summary>
        /// Adds a fixed Active_Or_Suspended item only for "Directory Number Assigned"; the other
        /// thirteen keys registered above go to the base implementation.
        /// </summary>
        internal override Group DoSearchGroup(string key)
        {
            switch (key)
            {
                case "Directory Number Assigned":
                    Group g = new Group(" AND ");
                    //add default searches
                    g.Groups = this.AddGroupsToSearchGroup(key);
                    // Value "1" with DataType Int16 and an empty DisplayValue, unlike the account
                    // filters, which carry a label and use Byte.
                    g.AddItem(new Item() { Table = "", Field = "Active_Or_Suspended", Caption = "", SearchType = "=", IsNull = false, Value = "1", DisplayValue = "", DataType = "Int16", CompareTable = "", CompareField = "" });
                    return g;
                default:
                    return base.DoSearchGroup(key);
            }


        }
        #endregion Public Subs/Functions
    }

    /// <summary>
    /// Leaf menu under "Facilities" with four views, the first keyed "Connection Group" so its meta
    /// key matches the primary table key.
    /// </summary>
    public class Connections : MenuBase
    {
        //----------------------------------------------------------------
        #region Private/Public Variables
        public const string SharedMetaKey = "Connections";
        public const string SharedDbKey = "Connections";
        //----------------------------------------------------------------
        #endregion Global Variables/Properties
        //----------------------------------------------------------------
        #region Public Subs/Functions


        public Connections()
        : base("Connections", "Connections")
        {
            // Equals the meta key of the first view entry registered below.
            this.PrimaryTableSchemaKey = "ConnectionGroup";
            this.Description = "Manage the information associated with a connection and its paths. Cairs.net defines a connection as anything used to transmit; for example, Fiber, Cable, cat IV, etc.  A connection path is the method of transmission, for example, pair, strand, etc.";
            this.ControlKey = "Views";
            this.ParentKey = "Facilities";
        }

        public override void AddViewListItems()
        {
            // Its third argument, "ConnectionGroup.LIST", is extended with a suffix by the fill
            // percentage entry on the next line.
            this.AddViewListItem("Connection Group", "DisplayBasicMenuView.ConnectionGroup", "ConnectionGroup.LIST", "ConnectionGroup", this.DoSecurityLimits("Connection Group"), this.DoSearchGroup("Connection Group"));
            this.AddViewListItem("Connection Group Fill Percentage List", "ConnectionGroupFillPercentageList.List", "ConnectionGroup.LIST.ConnectionGroupFillPercentage", "ConnectionGroupFillPercentageList", this.DoSecurityLimits("Connection Group Fill Percentage List"), this.DoSearchGroup("Connection Group Fill Percentage List"));
            this.AddViewListItem("Connection Type", "ConnectionType.List", "ConnectionType.LIST", "ConnectionType", this.DoSecurityLimits("Connection Type"), this.DoSearchGroup("Connection Type"));
            this.AddViewListItem("Path Usage", "PathUsage.List", "PathUsage.LIST", "PathUsage", this.DoSecurityLimits("Path Usage"), this.DoSearchGroup("Path Usage"));

        }
        #endregion Public Subs/Functions
    }

    /// <summary>
    /// Leaf menu under "Facilities", like Connections, with a cross-connect view and a report view;
    /// its base key and SharedDbKey have no spaces, unlike most keys here.
    /// </summary>
    public class ConnectivityReport : MenuBase
    {
        //----------------------------------------------------------------
        #region Private/Public Variables
        public const string SharedMetaKey = "ConnectivityReport";
        public const string SharedDbKey = "ConnectivityReport";
        //----------------------------------------------------------------
        #endregion Global Variables/Properties
        //----------------------------------------------------------------
        #region Public Subs/Functions


        public ConnectivityReport()
        : base("ConnectivityReport", "Connectivity")
        {
            this.PrimaryTableSchemaKey = "CrossConnect";
            this.Description = "View and manage connectivity.  Connectivity can be added, updated, and deleted.";
            this.ControlKey = "Standard";
            this.ParentKey = "Facilities";
        }

        public override void AddViewListItems()
        {
            // First view, keyed "Cross Connect", whose meta key "CrossConnect" matches the primary
            // table key.
            this.AddViewListItem("Cross Connect", "CrossConnect.List", "Actions.CrossConnect.LIST", "CrossConnect", this.DoSecurityLimits("Cross Connect"), this.DoSearchGroup("Cross Connect"));
            // Key "Connectivity Report View" differs from the meta key "ConnectivityReportView"
            // only by its spaces, the pattern most entries follow: a spaced key first and an
            // unspaced meta key fourth.
            this.AddViewListItem("Connectivity Report View", "ConnectivityReport.List", "ConnectivityReport.LIST", "ConnectivityReportView", this.DoSecurityLimits("Connectivity Report View"), this.DoSearchGroup("Connectivity Report View"));
        }
        #endregion Public Subs/Functions
    }

    /// <summary>
    /// Leaf menu under "BillingSettings" with two views.
    /// </summary>
    public class CurrencyExchangeRate : MenuBase
    {
        //----------------------------------------------------------------
        #region Private/Public Variables
        public const string SharedMetaKey = "CurrencyExchangeRate";
        public const string SharedDbKey = "Currency Exchange Rate";
        //----------------------------------------------------------------
        #endregion Global Variables/Properties
        //----------------------------------------------------------------
        #region Public Subs/Functions


        public CurrencyExchangeRate()
        : base("Currency Exchange Rate", "Currency Exchange Rate")
        {
            this.PrimaryTableSchemaKey = "CurrencyExchangeRateMain";
            this.Description = "View and Manage currency exchange rates used in some billing reports.  This is not the exchange rate that determines the foreign currency when call records are priced.";
            this.ControlKey = "Views";
            this.ParentKey = "BillingSettings";
        }

        public override void AddViewListItems()
        {
            // The key and meta key use CurrencyExchangeRateMain naming while the list names use
            // BillingCurrency; only the key string reaches DoSecurityLimits and DoSearchGroup.
            this.AddViewListItem("Currency Exchange Rate Main", "BillingCurrency.List", "BillingCurrency.LIST", "CurrencyExchangeRateMain", this.DoSecurityLimits("Currency Exchange Rate Main"), this.DoSearchGroup("Currency Exchange Rate Main"));
            this.AddViewListItem("Currency Exchange Rate Type", "CurrencyExchangeRateType.List", "CurrencyExchangeRateType.LIST", "CurrencyExchangeRateType", this.DoSecurityLimits("Currency Exchange Rate Type"), this.DoSearchGroup("Currency Exchange Rate Type"));

        }
        #endregion Public Subs/Functions
    }

    /// <summary>
    /// Menu under "BillingSettings" that registers no views of its own and carries a
    /// SystemSettingsVisibility entry for "Use Funded Program".
    /// </summary>
    public class FundedProgramImportTemplate : MenuBase
    {
        //----------------------------------------------------------------
        #region Private/Public Variables
        public const string SharedMetaKey = "FundedProgramImportTemplate";
        public const string SharedDbKey = "Funded Program Import Template";
        //----------------------------------------------------------------
        #endregion Global Variables/Properties
        //----------------------------------------------------------------
        #region Public Subs/Functions


        public FundedProgramImportTemplate()
        : base("Funded Program Import Template", "Funded Program Import Template")
        {
            this.PrimaryTableSchemaKey = "BillingFundedProgramImportTemplateMain";
            this.Description = "View and Manage Funded Program Import Templates.  Templates allow the system to know how to process the data from file imported through a Funding Import.";
            this.ControlKey = "Views";
            this.ParentKey = "BillingSettings";
            // Adds one entry pairing the setting name with a one-item list holding "True";
            // CustomDynamicBillingReportSetup makes the same kind of entry with "Official Billing
            // System" and "Dynamic".
            this.SystemSettingsVisibility.Add("Use Funded Program", new List<string>() { "True" });
        }

        /// <summary>
        /// Empty override that does not call base, so the base AddViewListItems body never runs and
        /// no view entries are registered for this menu.
        /// </summary>
        public override void AddViewListItems()
        {

        }
        #endregion Public Subs/Functions
    }

    /// <summary>
    /// Leaf menu under "BillingSettings" with one view and a visibility entry tied to the "Official
    /// Billing System" setting.
    /// </summary>
    public class CustomDynamicBillingReportSetup : MenuBase
    {
        //----------------------------------------------------------------
        #region Private/Public Variables
        public const string SharedMetaKey = "CustomDynamicBillingReportSetup";
        public const string SharedDbKey = "Custom Dynamic Billing Report Setup";
        //----------------------------------------------------------------
        #endregion Private/Public Variables
        //----------------------------------------------------------------
        #region Public Subs/Functions


        public CustomDynamicBillingReportSetup()
        : base("Custom Dynamic Billing Report Setup", "Custom Dynamic Billing Report Setup")
        {
            this.PrimaryTableSchemaKey = "DynamicBillingCustomReportMain";
            this.Description = "Configure custom billing reports and exports for dynamic billing.";
            this.ControlKey = "Standard";
            this.ParentKey = "BillingSettings";
            // The value list holds a single string, "Dynamic"; no other value for this setting is
            // listed.
            this.SystemSettingsVisibility.Add("Official Billing System", new List<string>() { "Dynamic" });
        }

        public override void AddViewListItems()
        {
            this.AddViewListItem("Dynamic Billing Custom Report Main", "DynamicBillingCustomReportMain.List", "DynamicBillingCustomReportMain.LIST", "DynamicBillingCustomReportMain", this.DoSecurityLimits("Dynamic Billing Custom Report Main"), this.DoSearchGroup("Dynamic Billing Custom Report Main"));
        }
        #endregion Public Subs/Functions
    }

    /// <summary>
    /// Leaf menu under "OfficialAccounting", the same parent string as the Official account menu,
    /// with four customer-code views.
    /// </summary>
    public class CustomerCodesKey : MenuBase
    {
        //----------------------------------------------------------------
        #region Private/Public Variables
        public const string SharedMetaKey = "CustomerCodesKey";
        public const string SharedDbKey = "CustomerCodesKey";
        //----------------------------------------------------------------
        #endregion Global Variables/Properties
        //----------------------------------------------------------------
        #region Public Subs/Functions


        public CustomerCodesKey()
        : base("CustomerCodesKey", "Customer Code")
        {
            this.PrimaryTableSchemaKey = "BillingCustomerCode";
            this.Description = "View and Manage Customer Codes.  Customer Codes allow accounts to be changed for all related items (including numbers) at the same time.";
            this.ControlKey = "Views";
            this.ParentKey = "OfficialAccounting";
        }

        public override void AddViewListItems()
        {
            this.AddViewListItem("Billing Customer Code", "DisplayBasicMenuView.BillingCustomerCode", "BillingCustomerCode.LIST", "BillingCustomerCode", this.DoSecurityLimits("Billing Customer Code"), this.DoSearchGroup("Billing Customer Code"));
            // This and the next two entries pass third arguments that extend the first view's
            // "BillingCustomerCode.LIST" with a suffix.
            this.AddViewListItem("Customer Code Enhanced Account Org", "CustomerCodeEnhancedAccountOrg.List", "BillingCustomerCode.LIST.AccountOrgEnhanced", "CustomerCodeEnhancedAccountOrg", this.DoSecurityLimits("Customer Code Enhanced Account Org"), this.DoSearchGroup("Customer Code Enhanced Account Org"));

            this.AddViewListItem("Customer Code Funding", "CustomerCodeEnhancedFunding.List", "BillingCustomerCode.LIST.ListAccountFundingInfoEnhanced", "CustomerCodeFunding", this.DoSecurityLimits("Customer Code Funding"), this.DoSearchGroup("Customer Code Funding"));
            this.AddViewListItem("Customer Code Account History", "CustomerCodeAccountHistory.List", "BillingCustomerCode.LIST.AccountHistoryEnhanced", "CustomerCodeAccountHistory", this.DoSecurityLimits("Customer Code Account History"), this.DoSearchGroup("Customer Code Account History"));
        }
        #endregion Public Subs/Functions
    }

    /// <summary>
    /// Leaf menu under "SystemMetadataKey" with an empty primary table key and one view.
    /// </summary>
    public class CustomGlobalReportConfiguration : MenuBase
    {
        //----------------------------------------------------------------
        #region Private/Public Variables
        public const string SharedMetaKey = "CustomGlobalReportConfiguration";
        public const string SharedDbKey = "Custom Global Report Configuration";
        //----------------------------------------------------------------
        #endregion Global Variables/Properties
        //----------------------------------------------------------------
        #region Public Subs/Functions


        public CustomGlobalReportConfiguration()
        : base("Custom Global Report Configuration", "Custom Global Report Configuration")
        {
            this.PrimaryTableSchemaKey = "";
            this.Description = "Used to manage all Custom Global Report Configurations in cairs.net.";
            this.ControlKey = "Standard";
            this.ParentKey = "SystemMetadataKey";
        }

        public override void AddViewListItems()
        {
            // Its key and meta key name a system metadata report configuration while the third
            // argument is "GlobalCustomReport.LIST"; only the key string reaches DoSecurityLimits
            // and DoSearchGroup.
            this.AddViewListItem("System Metadata Menu Report Configuration", "SystemMetadataMain.List.Report", "GlobalCustomReport.LIST", "SystemMetadataMenuReportConfiguration", this.DoSecurityLimits("System Metadata Menu Report Configuration"), this.DoSearchGroup("System Metadata Menu Report Configuration"));
        }
        #endregion Public Subs/Functions
    }

    /// <summary>
    /// Leaf menu under "SystemAdmin" with one view whose meta key matches the primary table key.
    /// </summary>
    public class CustomReportTemplates : MenuBase
    {
        //----------------------------------------------------------------
        #region Private/Public Variables
        public const string SharedMetaKey = "CustomReportTemplates";
        public const string SharedDbKey = "Custom Report Templates";
        //----------------------------------------------------------------
        #endregion Global Variables/Properties
        //----------------------------------------------------------------
        #region Public Subs/Functions


        public CustomReportTemplates()
        : base("Custom Report Templates", "Custom Report Templates")
        {
            // Equals the meta key of the single view registered below.
            this.PrimaryTableSchemaKey = "CustomReportTemplateMain";
            this.Description = "Manage Custom Report Templates.  Used to create custom reports for Work Orders.";
            this.ControlKey = "Views";
            this.ParentKey = "SystemAdmin";
        }

        public override void AddViewListItems()
        {
            this.AddViewListItem("Custom Report Template Main", "CustomReportTemplate.List", "CustomReportTemplate.LIST", "CustomReportTemplateMain", this.DoSecurityLimits("Custom Report Template Main"), this.DoSearchGroup("Custom Report Template Main"));

        }
        #endregion Public Subs/Functions
    }

    /// <summary>
    /// Grouping menu under "SystemAdmin" with ControlKey "SubMenu"; it overrides AddChildListItems
    /// and constructs seven children in a fixed order.
    /// </summary>
    public class DataSyncCenter : MenuBase
    {
        //----------------------------------------------------------------
        #region Private/Public Variables
        public const string SharedMetaKey = "DataSyncCenter";
        public const string SharedDbKey = "Data Sync Center";
        //----------------------------------------------------------------
        #endregion Global Variables/Properties
        //----------------------------------------------------------------
        #region Public Subs/Functions


        public DataSyncCenter()
        : base("Data Sync Center", "Data Sync Center")
        {
            // Empty, as for ConfiguredItem, the other menu here that only adds children.
            this.PrimaryTableSchemaKey = "";
            this.Description = "Used to compare the information that is currently within the cairs.net database versus the information that is in the switch.";
            // "SubMenu" here, where ConfiguredItem uses "Standard" for the same child-only shape.
            this.ControlKey = "SubMenu";
            this.ParentKey = "SystemAdmin";
        }

        /// <summary>
        /// Builds new child instances on each call, in the order listed.
        /// </summary>
        public override void AddChildListItems()
        {
            this.AddChildListItem(new SwitchSyncProject());
            this.AddChildListItem(new SwitchSync());
            this.AddChildListItem(new Menu411Interface());
            this.AddChildListItem(new Menu911Interface());
            this.AddChildListItem(new OrdersTroublesSync());
            this.AddChildListItem(new Import());
            this.AddChildListItem(new BulkChange());
        }
        #endregion Public Subs/Functions
    }

    /// <summary>
    /// Leaf menu with one view; it shares its ParentKey string with DigitstoAdd.
    /// </summary>
    public class DialCodesGroup : MenuBase
    {
        //----------------------------------------------------------------
        #region Private/Public Variables
        public const string SharedMetaKey = "DialCodesGroup";
        public const string SharedDbKey = "Dial Codes Group";
        //----------------------------------------------------------------
        #endregion Global Variables/Properties
        //----------------------------------------------------------------
        #region Public Subs/Functions


        public DialCodesGroup()
        : base("Dial Codes Group", "Dial Codes Group")
        {
            // Equals the meta key of the single view, with an underscore as written.
            this.PrimaryTableSchemaKey = "UCE_DialCodesGroup";
            this.Description = "View and edit Dial Codes dealing with call records.";
            this.ControlKey = "Views";
            this.ParentKey = "CallRecordSettigns";
        }

        public override void AddViewListItems()
        {
            // The key uses spaces ("UCE Dial Codes Group") while the meta key and list names use
            // underscores, so DoSecurityLimits and DoSearchGroup receive the spaced form.
            this.AddViewListItem("UCE Dial Codes Group", "UCE_DialCodesGroup.List", "UCE_DialCodesGroup.LIST", "UCE_DialCodesGroup", this.DoSecurityLimits("UCE Dial Codes Group"), this.DoSearchGroup("UCE Dial Codes Group"));
        }
        #endregion Public Subs/Functions
    }

    /// <summary>
    /// Leaf menu with one view, sharing DialCodesGroup's ParentKey string.
    /// </summary>
    public class DigitstoAdd : MenuBase
    {
        //----------------------------------------------------------------
        #region Private/Public Variables
        public const string SharedMetaKey = "DigitstoAdd";
        public const string SharedDbKey = "Digits to Add";
        //----------------------------------------------------------------
        #endregion Global Variables/Properties
        //----------------------------------------------------------------
        #region Public Subs/Functions


        public DigitstoAdd()
        : base("Digits to Add", "Digits to Add")
        {
            this.PrimaryTableSchemaKey = "UCE_DigitsToAdd";
            this.Description = "Add prefix digits to the begining of Call Record Extensions.";
            this.ControlKey = "Views";
            // Same parent string as DialCodesGroup, written identically.
            this.ParentKey = "CallRecordSettigns";
        }

        public override void AddViewListItems()
        {
            this.AddViewListItem("UCE Digits To Add", "UCE_DigitsToAdd.List", "UCE_DigitsToAdd.LIST", "UCE_DigitsToAdd", this.DoSecurityLimits("UCE Digits To Add"), this.DoSearchGroup("UCE Digits To Add"));
        }
        #endregion Public Subs/Functions
    }

    #region Directory
    /// <summary>
    /// Generates the Directory Menu
    /// </summary>
    public class Directory : MenuBase
    {
        //----------------------------------------------------------------
        #region Private/Public Variables
        public const string SharedMetaKey = "Directory";
        public const string SharedDbKey = "Directory";
        //----------------------------------------------------------------
        #endregion Global Variables/Properties
        //----------------------------------------------------------------
        #region Public Subs/Functions


        public Directory()
        : base("Directory", "Directory")
        {
            // Same primary table key and parent as ConfiguredSets, and its first two view keys
            // repeat those of ConfiguredSets.
            this.PrimaryTableSchemaKey = "SetMain";
            this.Description = "";
            this.ControlKey = "Standard";
            this.ParentKey = "SetManagement";
        }
        public override void AddViewListItems()
        {
            this.AddViewListItem("Set Main", "SetMain.List", "Actions.SetMain.LIST", "SetMain", this.DoSecurityLimits("Set Main"), this.DoSearchGroup("Set Main"));
            // Same key and second argument as the ConfiguredSets entry of this name, but the third
            // argument is "DirectorySimpleList.LIST".
            this.AddViewListItem("Primary Number On Set", "DisplayBasicMenuView.ListSetDevice", "DirectorySimpleList.LIST", "PrimaryNumberOnSet", this.DoSecurityLimits("Primary Number On Set"), this.DoSearchGroup("Primary Number On Set"));
            this.AddViewListItem("Directory List", "DirectoryList.List", "DirectoryList.LIST", "DirectoryList", this.DoSecurityLimits("Directory List"), this.DoSearchGroup("Directory List"));
        }
        #endregion Public Subs/Functions
    }
    #endregion

    /// <summary>
    /// Leaf menu under "WorkFlowSetup" with two views; here the primary table key matches the
    /// second view's meta key, not the first.
    /// </summary>
    public class DisabledWorkFlows : MenuBase
    {
        //----------------------------------------------------------------
        #region Private/Public Variables
        public const string SharedMetaKey = "DisabledWorkFlows";
        public const string SharedDbKey = "Disabled Work Flows";
        //----------------------------------------------------------------
        #endregion Global Variables/Properties
        //----------------------------------------------------------------
        #region Public Subs/Functions


        public DisabledWorkFlows()
        : base("Disabled Work Flows", "Disabled Work Flows")
        {
            // Matches the meta key of the "Work Flow Main" entry, which is registered second.
            this.PrimaryTableSchemaKey = "WorkFlowMain";
            this.Description = "";
            this.ControlKey = "Standard";
            this.ParentKey = "WorkFlowSetup";
        }
        public override void AddViewListItems()
        {
            // Both entries use list names prefixed "Auto.DisabledWorkFlows." and third arguments
            // that add a suffix (".TimeFrames", ".Disabled") to "WorkFlowMain.LIST".
            this.AddViewListItem("Work Flow Time Frame", "Auto.DisabledWorkFlows.WorkFlowTimeFrame.List", "WorkFlowMain.LIST.TimeFrames", "WorkFlowTimeFrame", this.DoSecurityLimits("Work Flow Time Frame"), this.DoSearchGroup("Work Flow Time Frame"));
            this.AddViewListItem("Work Flow Main", "Auto.DisabledWorkFlows.WorkFlowMain.List", "WorkFlowMain.LIST.Disabled", "WorkFlowMain", this.DoSecurityLimits("Work Flow Main"), this.DoSearchGroup("Work Flow Main"));
        }
        #endregion Public Subs/Functions
    }

    #region DistributionGroups
    /// <summary>
    /// Generates the DistributionGroups Menu
    /// </summary>
    public class DistributionGroups : MenuBase
    {
        //----------------------------------------------------------------
        #region Private/Public Variables
        public const string SharedMetaKey = "DistributionGroups";
        public const string SharedDbKey = "Distribution Groups";
        //----------------------------------------------------------------
        #endregion Global Variables/Properties
        //----------------------------------------------------------------
        #region Public Subs/Functions


        public DistributionGroups()
        : base("Distribution Groups", "Distribution Groups")
        {
            // Matches the single view's meta key; the view key is the spaced form of the same
            // name, while the third argument is "DistributionGroup.LIST".
            this.PrimaryTableSchemaKey = "AutomaticCallDistributionGroup";
            this.Description = "";
            this.ControlKey = "Views";
            this.ParentKey = "SetManagement";
        }
        public override void AddViewListItems()
        {
            this.AddViewListItem("Automatic Call Distribution Group", "AutomaticCallDistributionGroup.List", "DistributionGroup.LIST", "AutomaticCallDistributionGroup", this.DoSecurityLimits("Automatic Call Distribution Group"), this.DoSearchGroup("Automatic Call Distribution Group"));
        }
        #endregion Public Subs/Functions
    }
    #endregion

    /// <summary>
    /// Leaf menu under "OrganizationMain" with five operator views, the first matching the primary
    /// table key.
    /// </summary>
    public class DSNDirectory : MenuBase
    {
        //----------------------------------------------------------------
        #region Private/Public Variables
        public const string SharedMetaKey = "DSNDirectory";
        public const string SharedDbKey = "DSN Directory";
        //----------------------------------------------------------------
        #endregion Global Variables/Properties
        //----------------------------------------------------------------
        #region Public Subs/Functions


        public DSNDirectory()
        : base("DSN Directory", "DSN Directory")
        {
            this.PrimaryTableSchemaKey = "OperatorDSN";
            this.Description = "Manage the DSN Directory.";
            this.ControlKey = "Views";
            this.ParentKey = "OrganizationMain";
        }

        public override void AddViewListItems()
        {
            this.AddViewListItem("Operator DSN", "DisplayBasicMenuView.OperatorDSN", "OperatorDSN.LIST", "OperatorDSN", this.DoSecurityLimits("Operator DSN"), this.DoSearchGroup("Operator DSN"));
            // Key "Operator DSNList" keeps "DSNList" joined, so DoSecurityLimits and DoSearchGroup
            // receive it in that exact form.
            this.AddViewListItem("Operator DSNList", "Auto.DSNDirectory.OperatorDSNList.List", "OperatorDSN.LIST.Summary", "OperatorDSNList", this.DoSecurityLimits("Operator DSNList"), this.DoSearchGroup("Operator DSNList"));
            this.AddViewListItem("Operator Country", "OperatorCountry.List", "OperatorCountry.LIST", "OperatorCountry", this.DoSecurityLimits("Operator Country"), this.DoSearchGroup("Operator Country"));
            this.AddViewListItem("Operator State", "OperatorState.List", "OperatorState.LIST", "OperatorState", this.DoSecurityLimits("Operator State"), this.DoSearchGroup("Operator State"));
            this.AddViewListItem("Operator Region", "OperatorRegion.List", "OperatorRegion.LIST", "OperatorRegion", this.DoSecurityLimits("Operator Region"), this.DoSearchGroup("Operator Region"));
        }

        #endregion Public Subs/Functions
    }

    /// <summary>
    /// Leaf menu under "ServiceManagement" with one view and an empty primary table key.
    /// </summary>
    public class EmailErrorLog : MenuBase
    {
        //----------------------------------------------------------------
        #region Private/Public Variables
        public const string SharedMetaKey = "EmailErrorLog";
        public const string SharedDbKey = "Email Error Log";
        //----------------------------------------------------------------
        #endregion Global Variables/Properties
        //----------------------------------------------------------------
        #region Public Subs/Functions


        public EmailErrorLog()
        : base("Email Error Log", "Email Error Log")
        {
            this.PrimaryTableSchemaKey = "";
            this.Description = "Use to view Email errors which have occurred in the system.";
            this.ControlKey = "Standard";
            this.ParentKey = "ServiceManagement";
            // The only menu in this file that sets EnabledInCairs7, turning it to false; every
            // other class leaves whatever value MenuBase gives it.
            this.EnabledInCairs7 = false;
        }
        public override void AddViewListItems()
        {
            // Key "Email Logging With Count" and meta key "EmailLoggingWithCount" while the list
            // names use "EmailLogging".
            this.AddViewListItem("Email Logging With Count", "EmailLogging.List", "EmailLogging.LIST", "EmailLoggingWithCount", this.DoSecurityLimits("Email Logging With Count"), this.DoSearchGroup("Email Logging With Count"));
        }
        #endregion Public Subs/Functions
    }

    /// <summary>
    /// Leaf menu under "SystemSettings" whose one view lists system settings, with a DoSearchGroup
    /// override adding a fixed Category item for that view.
    /// </summary>
    public class EmailSettings : MenuBase
    {
        //----------------------------------------------------------------
        #region Private/Public Variables
        public const string SharedMetaKey = "EmailSettings";
        public const string SharedDbKey = "Email Settings";
        //----------------------------------------------------------------
        #endregion Global Variables/Properties
        //----------------------------------------------------------------
        #region Public Subs/Functions


        public EmailSettings()
        : base("Email Settings", "Email Settings")
        {
            // The same string, "SystemSettings", serves as both PrimaryTableSchemaKey and
            // ParentKey.
            this.PrimaryTableSchemaKey = "SystemSettings";
            this.Description = "Configure your cairs.net system email settings.";
            this.ControlKey = "Views";
            this.ParentKey = "SystemSettings";
        }
        public override void AddViewListItems()
        {
            this.AddViewListItem("System Settings", "SystemSettings.List", "SystemSettings.LIST", "SystemSettings", this.DoSecurityLimits("System Settings"), this.DoSearchGroup("System Settings"));
        }
        /// <summary>
        /// Only the "System Settings" key gets the fixed Category item; the match is exact, so the
        /// key passed in AddViewListItems must stay "System Settings".
        /// </summary>
        internal override Group DoSearchGroup(string key)
        {
            switch (key)
            {
                case "System Settings":
                    Group g = new Group(" AND ");
                    //add default searches
                    g.Groups = this.AddGroupsToSearchGroup(key);
                    // Sets Category to "EMail" with that exact casing and DataType String, unlike
                    // the numeric types the other overrides use.
                    g.AddItem(new Item() { Table = "", Field = "Category", Caption = "", SearchType = "=", IsNull = false, Value = "EMail", DisplayValue = "", DataType = "String", CompareTable = "", CompareField = "" });
                    return g;
                default:
                    return base.DoSearchGroup(key);
            }
        }
        #endregion Public Subs/Functions

    }

    /// <summary>
    /// Leaf menu under "WorkFlowSetup", like DisabledWorkFlows, whose single view is keyed entirely
    /// by the class constants.
    /// </summary>
    public class EmailTemplate : MenuBase
    {

        //----------------------------------------------------------------
        #region Private/Public Variables
        public const string SharedMetaKey = "EmailTemplate";
        public const string SharedDbKey = "Email Template";
        //----------------------------------------------------------------
        #endregion Global Variables/Properties
        //----------------------------------------------------------------
        #region Public Subs/Functions


        public EmailTemplate()
        : base("Email Template", "Email Template")
        {
            // Reuses SharedMetaKey as the table key, so renaming that constant changes the primary
            // table key and the view's meta key together.
            this.PrimaryTableSchemaKey = SharedMetaKey;
            this.Description = "Provides the templates that are used to compose and send emails in the work order system.  These templates can be changed so that there will be a different message sent, or disabled so messages of that type will not be sent at all.";
            this.ControlKey = "Standard";
            this.ParentKey = "WorkFlowSetup";
        }

        public override void AddViewListItems()
        {
            // The key and meta key come from the constants, so DoSecurityLimits and DoSearchGroup
            // receive "Email Template".
            this.AddViewListItem(SharedDbKey, "EmailTemplate.List", "EmailTemplate.LIST", SharedMetaKey, this.DoSecurityLimits(SharedDbKey), this.DoSearchGroup(SharedDbKey));
        }
        //----------------------------------------------------------------
        #endregion Public Subs/Functions
        //----------------------------------------------------------------
    }
}
