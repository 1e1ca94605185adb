/*
 * Defines menu entries as MenuBase subclasses. Each constructor fills in the menu's keys,
 * description, control kind and parent key, and each override either registers child menus or
 * registers list views. Parent menus create their children with new in AddChildListItems. For the
 * children defined here, each child's ParentKey repeats the parent's SharedMetaKey, so the link is
 * kept only by matching strings. View menus call AddViewListItem once per view, using the view's
 * caption as the key for DoSecurityLimits and DoSearchGroup. Two menus override DoSearchGroup to
 * attach fixed filters: one on IsTroubleTicket and Current_Status, one on Account_Type, and any
 * key their switches do not list falls back to MenuBase.
 */
using System.Collections.Generic;
using Unique.Meta.MetaSearch;

namespace Unique.CAIRS.Menus {

    /// <summary>
    /// Menu of trouble work orders that lists nine views. Its two overrides give seven of those
    /// views a fixed filter, made of IsTroubleTicket = True plus a nested group of the status
    /// values 5 (Complete) and 4 (Cancelled). The two category views keep whatever MenuBase builds.
    /// </summary>
    public class TroubleHistory : MenuBase {
        /// <summary>
        /// The two constants hold the same text, but only SharedMetaKey is used in this class. It
        /// is the first base-constructor argument, and the second is the spaced caption "Trouble
        /// History".
        /// </summary>
        public const string SharedMetaKey = "TroubleHistory";
        public const string SharedDbKey = "TroubleHistory";

        public TroubleHistory()
            : base(SharedMetaKey, "Trouble History") {
            // The same text is the last string argument of the "Work Order Main" view below.
            PrimaryTableSchemaKey = "Work_Order_Main";
            Description = "All closed and cancelled troubles";
            ControlKey = "Views";
            // Matches the SharedMetaKey of the Troubles menu, which creates this class in its
            // AddChildListItems; changing either string breaks that match.
            ParentKey = "Troubles";
        }

        /// <summary>
        /// The first argument of each call is also the key passed to DoSecurityLimits and
        /// DoSearchGroup. A caption change must be made in all three places and in the switch cases
        /// of both overrides below. Otherwise the view falls through to MenuBase's search group and
        /// loses the trouble filter.
        /// </summary>
        public override void AddViewListItems() {
            AddViewListItem("Work Order Main", "DisplayBasicMenuView.WorkOrderMain", "WorkOrder.LIST", "Work_Order_Main", DoSecurityLimits("Work Order Main"), DoSearchGroup("Work Order Main"));
            // This view and the next four share the third argument
            // "WorkOrderMain.LIST.TROUBLESHISTORY" but differ in every other string.
            AddViewListItem("Work Order List View With Circuit", "WorkOrderMain.List.HistoryWithCircuit", "WorkOrderMain.LIST.TROUBLESHISTORY", "WorkOrderListViewWithCircuit", DoSecurityLimits("Work Order List View With Circuit"), DoSearchGroup("Work Order List View With Circuit"));
            AddViewListItem("Work Order List View With Phone", "WorkOrderMain.List.HistoryWithPhone", "WorkOrderMain.LIST.TROUBLESHISTORY", "WorkOrderListViewWithPhone", DoSecurityLimits("Work Order List View With Phone"), DoSearchGroup("Work Order List View With Phone"));
            AddViewListItem("Work Order Custom Field View", "WorkOrderReport.List.CustomFields", "WorkOrderMain.LIST.TROUBLESHISTORY", "WorkOrderCustomFieldView", DoSecurityLimits("Work Order Custom Field View"), DoSearchGroup("Work Order Custom Field View"));
            AddViewListItem("Work Order Note List", "WorkOrderNote.List.FromMenu", "WorkOrderMain.LIST.TROUBLESHISTORY", "WorkOrderNoteList", DoSecurityLimits("Work Order Note List"), DoSearchGroup("Work Order Note List"));
            AddViewListItem("Order Equipment Service View", "OrderEquipmentServiceView.List", "WorkOrderMain.LIST.TROUBLESHISTORY", "OrderEquipmentServiceView", DoSecurityLimits("Order Equipment Service View"), DoSearchGroup("Order Equipment Service View"));
            // The only view here whose third argument ends in "TroubleHistoryListSummary" instead
            // of the shared TROUBLESHISTORY value.
            AddViewListItem("Work Order List View Expanded", "Auto.TroubleHistory.WorkOrderListViewExpanded.List", "WorkOrderMain.LIST.TroubleHistoryListSummary", "WorkOrderListViewExpanded", DoSecurityLimits("Work Order List View Expanded"), DoSearchGroup("Work Order List View Expanded"));
            // Neither switch below has a case for this view or the next one, so both search groups
            // come only from MenuBase.
            AddViewListItem("Work Order Category", "WorkOrderCategory.List", "WorkOrderCategory.LIST", "WorkOrderCategory", DoSecurityLimits("Work Order Category"), DoSearchGroup("Work Order Category"));
            AddViewListItem("Work Order Note Category", "WorkOrderNoteCategory.List", "WorkOrderNoteCategory.LIST", "WorkOrderNoteCategory", DoSecurityLimits("Work Order Note Category"), DoSearchGroup("Work Order Note Category"));
        }

        /// <summary>
        /// Builds a fresh filter for each of the seven work order views. The outer group is created
        /// with the " AND " connector. Its Groups list is taken from AddGroupsToSearchGroup, and it
        /// holds one item requiring IsTroubleTicket = True. For example, "Work Order Note List"
        /// yields that item plus a one-element list holding an " OR " group with Current_Status 5
        /// and Current_Status 4.
        /// </summary>
        internal override Group DoSearchGroup(string key) {
            switch (key) {
                case "Work Order Main":
                    var workorder_main_group = new Group(" AND ");
                    // Groups is set before the item is added. The call is virtual, so this class's
                    // own AddGroupsToSearchGroup supplies the status alternatives for the same
                    // key.
                    workorder_main_group.Groups = AddGroupsToSearchGroup(key);
                    // Value is kept as the string "True" and DataType names its type as "Boolean",
                    // so the two must be changed together.
                    workorder_main_group.AddItem(new Item {
                        Table = "",
                        Field = "IsTroubleTicket",
                        Caption = "",
                        SearchType = "=",
                        IsNull = false,
                        Value = "True",
                        DisplayValue = "",
                        DataType = "Boolean",
                        CompareTable = "",
                        CompareField = ""
                    });
                    return workorder_main_group;
                // Same filter as the Work Order Main case. The seven cases differ only in the
                // matched key and the local variable name.
                case "Work Order List View With Circuit":
                    var workorderlistviewwithcircuit_group = new Group(" AND ");
                    workorderlistviewwithcircuit_group.Groups = AddGroupsToSearchGroup(key);
                    workorderlistviewwithcircuit_group.AddItem(new Item {
                        Table = "",
                        Field = "IsTroubleTicket",
                        Caption = "",
                        SearchType = "=",
                        IsNull = false,
                        Value = "True",
                        DisplayValue = "",
                        DataType = "Boolean",
                        CompareTable = "",
                        CompareField = ""
                    });
                    return workorderlistviewwithcircuit_group;
                // Identical to the previous case apart from the key.
                case "Work Order List View With Phone":
                    var workorderlistviewwithphone_group = new Group(" AND ");
                    workorderlistviewwithphone_group.Groups = AddGroupsToSearchGroup(key);
                    workorderlistviewwithphone_group.AddItem(new Item {
                        Table = "",
                        Field = "IsTroubleTicket",
                        Caption = "",
                        SearchType = "=",
                        IsNull = false,
                        Value = "True",
                        DisplayValue = "",
                        DataType = "Boolean",
                        CompareTable = "",
                        CompareField = ""
                    });
                    return workorderlistviewwithphone_group;
                // Identical filter again, so the custom field view shows the same trouble tickets
                // as the other work order views.
                case "Work Order Custom Field View":
                    var workordercustomfieldview_group = new Group(" AND ");
                    workordercustomfieldview_group.Groups = AddGroupsToSearchGroup(key);
                    workordercustomfieldview_group.AddItem(new Item {
                        Table = "",
                        Field = "IsTroubleTicket",
                        Caption = "",
                        SearchType = "=",
                        IsNull = false,
                        Value = "True",
                        DisplayValue = "",
                        DataType = "Boolean",
                        CompareTable = "",
                        CompareField = ""
                    });
                    return workordercustomfieldview_group;
                // The note list also gets the IsTroubleTicket item and the status group, even
                // though its rows come from a note-based view.
                case "Work Order Note List":
                    var workorder_note_list_group = new Group(" AND ");
                    workorder_note_list_group.Groups = AddGroupsToSearchGroup(key);
                    workorder_note_list_group.AddItem(new Item {
                        Table = "",
                        Field = "IsTroubleTicket",
                        Caption = "",
                        SearchType = "=",
                        IsNull = false,
                        Value = "True",
                        DisplayValue = "",
                        DataType = "Boolean",
                        CompareTable = "",
                        CompareField = ""
                    });
                    return workorder_note_list_group;
                // The equipment service view is narrowed the same way, keyed by its caption from
                // AddViewListItems.
                case "Order Equipment Service View":
                    var orderequipmentserviceview_group = new Group(" AND ");
                    orderequipmentserviceview_group.Groups = AddGroupsToSearchGroup(key);
                    orderequipmentserviceview_group.AddItem(new Item {
                        Table = "",
                        Field = "IsTroubleTicket",
                        Caption = "",
                        SearchType = "=",
                        IsNull = false,
                        Value = "True",
                        DisplayValue = "",
                        DataType = "Boolean",
                        CompareTable = "",
                        CompareField = ""
                    });
                    return orderequipmentserviceview_group;
                // Last handled key. A new view that needs this filter requires a case here and a
                // matching case in AddGroupsToSearchGroup.
                case "Work Order List View Expanded":
                    var workorder_list_view_expanded_group = new Group(" AND ");
                    workorder_list_view_expanded_group.Groups = AddGroupsToSearchGroup(key);
                    workorder_list_view_expanded_group.AddItem(new Item {
                        Table = "",
                        Field = "IsTroubleTicket",
                        Caption = "",
                        SearchType = "=",
                        IsNull = false,
                        Value = "True",
                        DisplayValue = "",
                        DataType = "Boolean",
                        CompareTable = "",
                        CompareField = ""
                    });
                    return workorder_list_view_expanded_group;
            }
            // Reached for the two category views and for any key not listed above; MenuBase
            // decides their group.
            return base.DoSearchGroup(key);
        }

        /// <summary>
        /// For each of the same seven keys, returns a list holding a single " OR " group with two
        /// Current_Status items typed Int32: value 5 paired with the text Complete, and value 4
        /// paired with Cancelled. Any other key goes to MenuBase's version.
        /// </summary>
        internal override List<Group> AddGroupsToSearchGroup(string key) {
            switch(key) {
                case "Work Order Main":
                    var group_1 = new Group(" OR ");
                    // DisplayValue pairs the numeric Value "5" with the text Complete. Like the
                    // trouble item, Value is a string whose type is given by DataType.
                    group_1.AddItem(new Item { Table = "", Field = "Current_Status", Caption = "", SearchType = "=", IsNull = false, Value = "5", DisplayValue = "Complete", DataType = "Int32", CompareTable = "", CompareField = "" });
                    group_1.AddItem(new Item { Table = "", Field = "Current_Status", Caption = "", SearchType = "=", IsNull = false, Value = "4", DisplayValue = "Cancelled", DataType = "Int32", CompareTable = "", CompareField = "" });
                    // A new list and a new group are built on every call, so no two views or calls
                    // share the same Group instance.
                    return new List<Group> { group_1 };
                case "Work Order List View With Circuit":
                    // Same two status items as group_1; the group_ numbers are only local names.
                    var group_3 = new Group(" OR ");
                    group_3.AddItem(new Item { Table = "", Field = "Current_Status", Caption = "", SearchType = "=", IsNull = false, Value = "5", DisplayValue = "Complete", DataType = "Int32", CompareTable = "", CompareField = "" });
                    group_3.AddItem(new Item { Table = "", Field = "Current_Status", Caption = "", SearchType = "=", IsNull = false, Value = "4", DisplayValue = "Cancelled", DataType = "Int32", CompareTable = "", CompareField = "" });
                    return new List<Group> { group_3 };
                case "Work Order List View With Phone":
                    // Same status pair; only the key selects this case.
                    var group_5 = new Group(" OR ");
                    group_5.AddItem(new Item { Table = "", Field = "Current_Status", Caption = "", SearchType = "=", IsNull = false, Value = "5", DisplayValue = "Complete", DataType = "Int32", CompareTable = "", CompareField = "" });
                    group_5.AddItem(new Item { Table = "", Field = "Current_Status", Caption = "", SearchType = "=", IsNull = false, Value = "4", DisplayValue = "Cancelled", DataType = "Int32", CompareTable = "", CompareField = "" });
                    return new List<Group> { group_5 };
                case "Work Order Custom Field View":
                    // Identical status alternatives for the custom field view.
                    var group_7 = new Group(" OR ");
                    group_7.AddItem(new Item { Table = "", Field = "Current_Status", Caption = "", SearchType = "=", IsNull = false, Value = "5", DisplayValue = "Complete", DataType = "Int32", CompareTable = "", CompareField = "" });
                    group_7.AddItem(new Item { Table = "", Field = "Current_Status", Caption = "", SearchType = "=", IsNull = false, Value = "4", DisplayValue = "Cancelled", DataType = "Int32", CompareTable = "", CompareField = "" });
                    return new List<Group> { group_7 };
                case "Work Order Note List":
                    // Identical status alternatives for the note list.
                    var group_9 = new Group(" OR ");
                    group_9.AddItem(new Item { Table = "", Field = "Current_Status", Caption = "", SearchType = "=", IsNull = false, Value = "5", DisplayValue = "Complete", DataType = "Int32", CompareTable = "", CompareField = "" });
                    group_9.AddItem(new Item { Table = "", Field = "Current_Status", Caption = "", SearchType = "=", IsNull = false, Value = "4", DisplayValue = "Cancelled", DataType = "Int32", CompareTable = "", CompareField = "" });
                    return new List<Group> { group_9 };
                case "Order Equipment Service View":
                    // Identical status alternatives for the equipment service view.
                    var group_11 = new Group(" OR ");
                    group_11.AddItem(new Item { Table = "", Field = "Current_Status", Caption = "", SearchType = "=", IsNull = false, Value = "5", DisplayValue = "Complete", DataType = "Int32", CompareTable = "", CompareField = "" });
                    group_11.AddItem(new Item { Table = "", Field = "Current_Status", Caption = "", SearchType = "=", IsNull = false, Value = "4", DisplayValue = "Cancelled", DataType = "Int32", CompareTable = "", CompareField = "" });
                    return new List<Group> { group_11 };
                case "Work Order List View Expanded":
                    // Identical status alternatives for the expanded list view.
                    var group_13 = new Group(" OR ");
                    group_13.AddItem(new Item { Table = "", Field = "Current_Status", Caption = "", SearchType = "=", IsNull = false, Value = "5", DisplayValue = "Complete", DataType = "Int32", CompareTable = "", CompareField = "" });
                    group_13.AddItem(new Item { Table = "", Field = "Current_Status", Caption = "", SearchType = "=", IsNull = false, Value = "4", DisplayValue = "Cancelled", DataType = "Int32", CompareTable = "", CompareField = "" });
                    return new List<Group> { group_13 };
            }
            // Keys without a case, including both category views, get MenuBase's nested groups.
            return base.AddGroupsToSearchGroup(key);
        }
    }

    /// <summary>
    /// Submenu that registers no views of its own; it only holds six trouble menus created in
    /// AddChildListItems.
    /// </summary>
    public class Troubles : MenuBase {
        public const string SharedMetaKey = "Troubles";
        public const string SharedDbKey = "Troubles";

        public Troubles()
            : base(SharedMetaKey, SharedDbKey) {
            PrimaryTableSchemaKey = "";
            Description = "Create, modify, complete, and view trouble tickets within the database.";
            ControlKey = "SubMenu";
            ParentKey = "OrdersTroubles";
            // Among the menus defined here, only this one sets EnabledInCairs7, and it sets it to
            // false.
            EnabledInCairs7 = false;
        }

        /// <summary>
        /// Children are added in this fixed order, and each is a new instance on every call, with
        /// TroubleHistory last.
        /// </summary>
        public override void AddChildListItems() {
            AddChildListItem(new MyWorkCenterTroubles());
            AddChildListItem(new MyTroubles());
            AddChildListItem(new MyCreatedTroubles());
            AddChildListItem(new HeldTroubles());
            AddChildListItem(new AllTroubles());
            // TroubleHistory's ParentKey is "Troubles", which matches this menu's SharedMetaKey.
            AddChildListItem(new TroubleHistory());
        }
    }

    /// <summary>
    /// Menu with a single view. Its constructor passes a literal equal to SharedMetaKey and a
    /// spaced caption instead of using the constants.
    /// </summary>
    public class UM8700Mailbox : MenuBase {
        public const string SharedMetaKey = "UM8700Mailbox";
        public const string SharedDbKey = "UM8700Mailbox";
        
        public UM8700Mailbox()
            : base("UM8700Mailbox", "UM8700 Mailbox") {
            PrimaryTableSchemaKey = "UM8700Mailbox";
            Description = "Mailboxes configured in the UM8700 Voicemail System.";
            ControlKey = "Standard";
            // Parent is the CALTETIX menu.
            ParentKey = "CALTETIX";
        }

        /// <summary>
        /// There is no search-group override in this class, so "UM8700 Mailbox" gets MenuBase's
        /// group for that key.
        /// </summary>
        public override void AddViewListItems() {
            AddViewListItem("UM8700 Mailbox", "UM8700Mailbox.List", "UM8700Mailbox.LIST", "UM8700Mailbox", DoSecurityLimits("UM8700 Mailbox"), DoSearchGroup("UM8700 Mailbox"));
        }
    }

    /// <summary>
    /// Menu with a single view. The first base argument is the spaced text equal to SharedDbKey,
    /// not SharedMetaKey, unlike TroubleHistory and UM8700Mailbox.
    /// </summary>
    public class UncertifiedBillsFlatList : MenuBase {
        public const string SharedMetaKey = "UncertifiedBillsFlatList";
        public const string SharedDbKey = "Uncertified Bills Flat List";
        
        public UncertifiedBillsFlatList()
            : base("Uncertified Bills Flat List", "Uncertified Bills Flat List") {
            PrimaryTableSchemaKey = "";
            Description = "View Uncertified Bills.";
            ControlKey = "Standard";
            ParentKey = "BillCertification";
        }

        /// <summary>
        /// The view key "Billing Uncertified Bills List" differs from the menu's own base strings.
        /// Only this key reaches DoSecurityLimits and DoSearchGroup.
        /// </summary>
        public override void AddViewListItems() {
            AddViewListItem("Billing Uncertified Bills List", "BillingCertifiedBills.List.ListUnCert", "BillingCertifiedBills.LIST.Uncertified", "BillingUncertifiedBillsList", DoSecurityLimits("Billing Uncertified Bills List"), DoSearchGroup("Billing Uncertified Bills List"));
        }
    }

    /// <summary>
    /// Parent menu that registers four unofficial billing menus and no views.
    /// </summary>
    public class UnofficialAccounting : MenuBase {
        public const string SharedMetaKey = "UnofficialAccounting";
        public const string SharedDbKey = "Unofficial Accounting";
        
        /// <summary>
        /// Both base arguments are the spaced SharedDbKey text, while children refer to this menu
        /// by SharedMetaKey.
        /// </summary>
        public UnofficialAccounting()
            : base("Unofficial Accounting", "Unofficial Accounting") {
            PrimaryTableSchemaKey = "";
            Description = "Manage your unofficial billing accounts.";
            ControlKey = "Standard";
            // VendorInvoicesandMedia uses the same "Accounting" parent, so the two menus sit under
            // the same parent key.
            ParentKey = "Accounting";
        }

        /// <summary>
        /// Children are added in this order as new instances. UnofficialAccounts names this menu
        /// through ParentKey "UnofficialAccounting".
        /// </summary>
        public override void AddChildListItems() {
            AddChildListItem(new UnofficialAccounts());
            AddChildListItem(new BillCycleUnofficial());
            AddChildListItem(new BillingHistoryUnofficial());
            AddChildListItem(new ConfiguredItemByAccountUnofficial());
        }
    }

    /// <summary>
    /// Lists eleven billing views. DoSearchGroup narrows nine of them to Account_Type 0, shown as
    /// Unofficial, and leaves the cycle plan and note category views to MenuBase.
    /// </summary>
    public class UnofficialAccounts : MenuBase {
        public const string SharedMetaKey = "UnofficialAccounts";
        public const string SharedDbKey = "Unofficial Accounts";
        
        public UnofficialAccounts()
            : base("Unofficial Accounts", "Unofficial Accounts") {
            // Matches the last string argument of the "Billing Account" view below.
            PrimaryTableSchemaKey = "BillingAccount";
            Description = "Manage information relating to your unofficial billing accounts to include account number, type of charges, contact information, etc.";
            ControlKey = "Views";
            // Equals UnofficialAccounting's SharedMetaKey, not its spaced SharedDbKey.
            ParentKey = "UnofficialAccounting";
        }

        /// <summary>
        /// Each caption here must match a case in DoSearchGroup, character for character, to
        /// receive the Account_Type filter.
        /// </summary>
        public override void AddViewListItems() {
            AddViewListItem("Billing Account", "BillingAccount.List.Details", "BillingAccount.LIST.Details", "BillingAccount", DoSecurityLimits("Billing Account"), DoSearchGroup("Billing Account"));
            AddViewListItem("Billing Account Unofficial By Number", "BillingAccount.List.ByDirNumber", "BillingAccount.LIST.ACCOUNTBYDIRNUMBER", "BillingAccountUnofficialByNumber", DoSecurityLimits("Billing Account Unofficial By Number"), DoSearchGroup("Billing Account Unofficial By Number"));
            AddViewListItem("Account Balance Unofficial Complete", "Auto.UnofficialAccounts.AccountBalanceUnofficialComplete.List", "BillingAccount.LIST.OverdueStatus.Summary", "AccountBalanceUnofficialComplete", DoSecurityLimits("Account Balance Unofficial Complete"), DoSearchGroup("Account Balance Unofficial Complete"));
            AddViewListItem("Accounts Pending Status Change", "BillingAccount.List.PendingStatusChange", "BillingAccount.LIST.PendingStatusChange", "AccountsPendingStatusChange", DoSecurityLimits("Accounts Pending Status Change"), DoSearchGroup("Accounts Pending Status Change"));
            AddViewListItem("Billing Account Payment Status", "BillingAccount.List.ByBadPayment", "BillingAccount.LIST.ByBadPayment", "BillingAccountPaymentStatus", DoSecurityLimits("Billing Account Payment Status"), DoSearchGroup("Billing Account Payment Status"));
            AddViewListItem("Unofficial Account Billing List View", "BillingAccount.List.UnofficialBillingSummary", "BillingAccount.LIST.UnofficialBillingSummary", "UnofficialAccountBillingListView", DoSecurityLimits("Unofficial Account Billing List View"), DoSearchGroup("Unofficial Account Billing List View"));
            // This view's third argument names BillExecution, yet DoSearchGroup still gives it the
            // Account_Type item.
            AddViewListItem("Bills By Delivery Method", "BillExecution.List.BillsByDelivery", "BillExecution.LIST.ByDelivery", "BillsByDeliveryMethod", DoSecurityLimits("Bills By Delivery Method"), DoSearchGroup("Bills By Delivery Method"));
            AddViewListItem("Account By Building And Room", "Auto.UnofficialAccounts.AccountByBuildingAndRoom.List", "BillingAccount.LIST.Building.Summary", "AccountByBuildingAndRoom", DoSecurityLimits("Account By Building And Room"), DoSearchGroup("Account By Building And Room"));
            AddViewListItem("Billing Account Notes View", "BillingAccountNotesView.List", "BillingAccount.LIST.Notes", "BillingAccountNotesView", DoSecurityLimits("Billing Account Notes View"), DoSearchGroup("Billing Account Notes View"));
            // "Billing Cycle Plan" and the next view have no case in DoSearchGroup, so they take
            // MenuBase's group unchanged.
            AddViewListItem("Billing Cycle Plan", "Auto.UnofficialAccounts.BillingCyclePlan.List", "BillingCyclePlan.LIST", "BillingCyclePlan", DoSecurityLimits("Billing Cycle Plan"), DoSearchGroup("Billing Cycle Plan"));
            AddViewListItem("Billing Account Note Category", "BillingAccountNoteCategory.List", "BillingAccountNoteCategory.LIST", "BillingAccountNoteCategory", DoSecurityLimits("Billing Account Note Category"), DoSearchGroup("Billing Account Note Category"));
        }

        /// <summary>
        /// Each handled key gets a new " AND " group with one item: Account_Type = 0, typed Byte,
        /// shown as Unofficial. This class does not override AddGroupsToSearchGroup, so the nested
        /// Groups come from MenuBase's version for the same key. For example, "Accounts Pending
        /// Status Change" yields MenuBase's groups for that key plus the Account_Type item.
        /// </summary>
        internal override Group DoSearchGroup(string key) {
            switch (key) {
                case "Billing Account":
                    var billingaccount_group = new Group(" AND ");
                    // The virtual call resolves to MenuBase here, and its result for this key is
                    // kept as the nested list.
                    billingaccount_group.Groups = AddGroupsToSearchGroup(key);
                    // Value "0" is a string interpreted through DataType "Byte", and DisplayValue
                    // names it Unofficial.
                    billingaccount_group.AddItem(new Item {
                        Table = "",
                        Field = "Account_Type",
                        Caption = "",
                        SearchType = "=",
                        IsNull = false,
                        Value = "0",
                        DisplayValue = "Unofficial",
                        DataType = "Byte",
                        CompareTable = "",
                        CompareField = ""
                    });
                    return billingaccount_group;
                // Same single Account_Type item as the Billing Account case.
                case "Billing Account Unofficial By Number":
                    var billingaccountunofficialbynumber_group = new Group(" AND ");
                    billingaccountunofficialbynumber_group.Groups = AddGroupsToSearchGroup(key);
                    billingaccountunofficialbynumber_group.AddItem(new Item {
                        Table = "",
                        Field = "Account_Type",
                        Caption = "",
                        SearchType = "=",
                        IsNull = false,
                        Value = "0",
                        DisplayValue = "Unofficial",
                        DataType = "Byte",
                        CompareTable = "",
                        CompareField = ""
                    });
                    return billingaccountunofficialbynumber_group;
                // Same filter for the summary view, whose method argument begins with the Auto
                // prefix.
                case "Account Balance Unofficial Complete":
                    var account_balance_unofficial_complete_group = new Group(" AND ");
                    account_balance_unofficial_complete_group.Groups = AddGroupsToSearchGroup(key);
                    account_balance_unofficial_complete_group.AddItem(new Item {
                        Table = "",
                        Field = "Account_Type",
                        Caption = "",
                        SearchType = "=",
                        IsNull = false,
                        Value = "0",
                        DisplayValue = "Unofficial",
                        DataType = "Byte",
                        CompareTable = "",
                        CompareField = ""
                    });
                    return account_balance_unofficial_complete_group;
                // Same filter, so status-change results are limited to the same account type.
                case "Accounts Pending Status Change":
                    var accounts_pending_status_change_group = new Group(" AND ");
                    accounts_pending_status_change_group.Groups = AddGroupsToSearchGroup(key);
                    accounts_pending_status_change_group.AddItem(new Item {
                        Table = "",
                        Field = "Account_Type",
                        Caption = "",
                        SearchType = "=",
                        IsNull = false,
                        Value = "0",
                        DisplayValue = "Unofficial",
                        DataType = "Byte",
                        CompareTable = "",
                        CompareField = ""
                    });
                    return accounts_pending_status_change_group;
                // Same filter for the payment status view.
                case "Billing Account Payment Status":
                    var billingaccountpaymentstatus_group = new Group(" AND ");
                    billingaccountpaymentstatus_group.Groups = AddGroupsToSearchGroup(key);
                    billingaccountpaymentstatus_group.AddItem(new Item {
                        Table = "",
                        Field = "Account_Type",
                        Caption = "",
                        SearchType = "=",
                        IsNull = false,
                        Value = "0",
                        DisplayValue = "Unofficial",
                        DataType = "Byte",
                        CompareTable = "",
                        CompareField = ""
                    });
                    return billingaccountpaymentstatus_group;
                // Same filter for the unofficial billing list view.
                case "Unofficial Account Billing List View":
                    var unofficial_account_billing_list_view_group = new Group(" AND ");
                    unofficial_account_billing_list_view_group.Groups = AddGroupsToSearchGroup(key);
                    unofficial_account_billing_list_view_group.AddItem(new Item {
                        Table = "",
                        Field = "Account_Type",
                        Caption = "",
                        SearchType = "=",
                        IsNull = false,
                        Value = "0",
                        DisplayValue = "Unofficial",
                        DataType = "Byte",
                        CompareTable = "",
                        CompareField = ""
                    });
                    return unofficial_account_billing_list_view_group;
                // Same Account_Type item for the delivery-method view, matched only by its
                // caption.
                case "Bills By Delivery Method":
                    var billsbydeliverymethod_group = new Group(" AND ");
                    billsbydeliverymethod_group.Groups = AddGroupsToSearchGroup(key);
                    billsbydeliverymethod_group.AddItem(new Item {
                        Table = "",
                        Field = "Account_Type",
                        Caption = "",
                        SearchType = "=",
                        IsNull = false,
                        Value = "0",
                        DisplayValue = "Unofficial",
                        DataType = "Byte",
                        CompareTable = "",
                        CompareField = ""
                    });
                    return billsbydeliverymethod_group;
                // Same filter for the building and room view.
                case "Account By Building And Room":
                    var account_by_building_and_room_group = new Group(" AND ");
                    account_by_building_and_room_group.Groups = AddGroupsToSearchGroup(key);
                    account_by_building_and_room_group.AddItem(new Item {
                        Table = "",
                        Field = "Account_Type",
                        Caption = "",
                        SearchType = "=",
                        IsNull = false,
                        Value = "0",
                        DisplayValue = "Unofficial",
                        DataType = "Byte",
                        CompareTable = "",
                        CompareField = ""
                    });
                    return account_by_building_and_room_group;
                // Last handled key. Both uncovered views, and any new view without a case, skip
                // the Account_Type item.
                case "Billing Account Notes View":
                    var billingaccountnotesview_group = new Group(" AND ");
                    billingaccountnotesview_group.Groups = AddGroupsToSearchGroup(key);
                    billingaccountnotesview_group.AddItem(new Item {
                        Table = "",
                        Field = "Account_Type",
                        Caption = "",
                        SearchType = "=",
                        IsNull = false,
                        Value = "0",
                        DisplayValue = "Unofficial",
                        DataType = "Byte",
                        CompareTable = "",
                        CompareField = ""
                    });
                    return billingaccountnotesview_group;
            }
            // Reached for "Billing Cycle Plan", "Billing Account Note Category" and unknown keys.
            return base.DoSearchGroup(key);
        }
    }

    /// <summary>
    /// Menu with a single view. The view key spells "By" with a capital while the base-constructor
    /// text uses "by", so each string must keep its own spelling wherever it is matched.
    /// </summary>
    public class UnofficialBillSummarybyNumber : MenuBase {
        public const string SharedMetaKey = "UnofficialBillSummarybyNumber";
        public const string SharedDbKey = "Unofficial Bill Summary by Number";
        
        public UnofficialBillSummarybyNumber()
            : base("Unofficial Bill Summary by Number", "Unofficial Bill Summary by Number") {
            PrimaryTableSchemaKey = "";
            Description = "Unofficial billing summary by number.";
            ControlKey = "Standard";
            // Shares the "AccountingReports" parent key with the subscriber summary menu that
            // follows.
            ParentKey = "AccountingReports";
        }

        public override void AddViewListItems() {
            AddViewListItem("Unofficial Bill Summary By Number", "Auto.UnofficialBillSummarybyNumber.UnofficialBillSummaryByNumber.List", "UnofficialBillSummaryByNumber.LIST.Summary", "UnofficialBillSummaryByNumber", DoSecurityLimits("Unofficial Bill Summary By Number"), DoSearchGroup("Unofficial Bill Summary By Number"));
        }
    }

    /// <summary>
    /// Same layout as the number summary, with the same difference between "by" and "By" in its
    /// strings.
    /// </summary>
    public class UnofficialBillSummarybySubscriber : MenuBase {
        public const string SharedMetaKey = "UnofficialBillSummarybySubscriber";
        public const string SharedDbKey = "Unofficial Bill Summary by Subscriber";
        
        public UnofficialBillSummarybySubscriber()
            : base("Unofficial Bill Summary by Subscriber", "Unofficial Bill Summary by Subscriber") {
            PrimaryTableSchemaKey = "";
            Description = "Unofficial billing summary by subscriber.";
            ControlKey = "Standard";
            ParentKey = "AccountingReports";
        }

        public override void AddViewListItems() {
            // Unlike the number summary, this view's method argument uses the DisplayBasicMenuView
            // prefix.
            AddViewListItem("Unofficial Bill Summary By Subscriber", "DisplayBasicMenuView.UnofficialBillSummaryBySubscriber", "UnofficialBillSummaryBySubscriber.LIST", "UnofficialBillSummaryBySubscriber", DoSecurityLimits("Unofficial Bill Summary By Subscriber"), DoSearchGroup("Unofficial Bill Summary By Subscriber"));
        }
    }

    /// <summary>
    /// Four user views. The second base argument is "Users - Windows" rather than the SharedDbKey
    /// text "Users".
    /// </summary>
    public class Users : MenuBase {
        public const string SharedMetaKey = "Users";
        public const string SharedDbKey = "Users";
        
        public Users()
            : base("Users", "Users - Windows") {
            PrimaryTableSchemaKey = "User_Main";
            Description = "Manage all user accounts in the system.  Associate users to profiles";
            ControlKey = "Views";
            ParentKey = "Security";
        }

        /// <summary>
        /// All four views have third arguments beginning with "Users.LIST". No override exists
        /// here, so each gets MenuBase's search group for its caption.
        /// </summary>
        public override void AddViewListItems() {
            AddViewListItem("User Main", "DisplayBasicMenuView.User_Main", "Users.LIST", "User_Main", DoSecurityLimits("User Main"), DoSearchGroup("User Main"));
            AddViewListItem("User List By Profile", "User.List.withProfiles", "Users.LIST.WithProfile", "UserListByProfile", DoSecurityLimits("User List By Profile"), DoSearchGroup("User List By Profile"));
            AddViewListItem("User List By Site", "User.List.withSites", "Users.LIST.WithSite", "UserListBySite", DoSecurityLimits("User List By Site"), DoSearchGroup("User List By Site"));
            AddViewListItem("User List By Site And Profile", "User.List.withSitesAndProfiles", "Users.LIST.WithSiteAndProfile", "UserListBySiteAndProfile", DoSecurityLimits("User List By Site And Profile"), DoSearchGroup("User List By Site And Profile"));
        }
    }

    /// <summary>
    /// Single-view vendor menu whose PrimaryTableSchemaKey, constants and view key are all
    /// "Vendor".
    /// </summary>
    public class Vendor : MenuBase {
        public const string SharedMetaKey = "Vendor";
        public const string SharedDbKey = "Vendor";
        
        public Vendor()
            : base("Vendor", "Vendor") {
            PrimaryTableSchemaKey = "Vendor";
            Description = "Manage the information relating to the Vendors that provide your Equipment or Services.";
            ControlKey = "Standard";
            ParentKey = "Inventory";
        }

        public override void AddViewListItems() {
            // The caption "Vendor" is the security and search key, and it also matches
            // SharedMetaKey.
            AddViewListItem("Vendor", "DisplayBasicMenuView.Vendor", "Vendor.LIST", "Vendor", DoSecurityLimits("Vendor"), DoSearchGroup("Vendor"));
        }
    }

    /// <summary>
    /// Declares a single SharedKey instead of the SharedMetaKey and SharedDbKey pair, and its
    /// constructor uses literals equal to that value.
    /// </summary>
    public class VendorInvoiceChargeSummary : MenuBase {
        public const string SharedKey = "Vendor Invoice Charge Summary";
        
        public VendorInvoiceChargeSummary()
            : base("Vendor Invoice Charge Summary", "Vendor Invoice Charge Summary") {
            PrimaryTableSchemaKey = "";
            Description = "View summary of billed vendor invoice charges.";
            // Uses ControlKey "Views" although only one view is registered below.
            ControlKey = "Views";
            ParentKey = "VendorInvoicesandMedia";
        }

        public override void AddViewListItems() {
            // The view caption adds "All" to the menu name, so the key passed to DoSecurityLimits
            // and DoSearchGroup differs from SharedKey.
            AddViewListItem("Vendor Invoice All Charge Summary", "Auto.VendorInvoiceChargeSummary.VendorInvoiceAllChargeSummary.List", "VendorInvoice.LIST.VendorInvoiceAllChargeSummary", "VendorInvoiceAllChargeSummary", DoSecurityLimits("Vendor Invoice All Charge Summary"), DoSearchGroup("Vendor Invoice All Charge Summary"));
        }
    }

    /// <summary>
    /// Vendor invoice menu with five views, none with a search-group override here.
    /// </summary>
    public class VendorInvoices : MenuBase {
        public const string SharedMetaKey = "VendorInvoices";
        public const string SharedDbKey = "Vendor Invoices";
        
        public VendorInvoices()
            : base("Vendor Invoices", "Vendor Invoices") {
            PrimaryTableSchemaKey = "VendorInvoice";
            Description = "Manage Invoices from Vendors.";
            ControlKey = "Standard";
            // Equals VendorInvoicesandMedia's SharedMetaKey, which creates this class first among
            // its children.
            ParentKey = "VendorInvoicesandMedia";
        }

        public override void AddViewListItems() {
            // The only view in this group whose third argument begins with "Actions.".
            AddViewListItem("Vendor Invoice", "VendorInvoice.List", "Actions.VendorInvoice.LIST", "VendorInvoice", DoSecurityLimits("Vendor Invoice"), DoSearchGroup("Vendor Invoice"));
            AddViewListItem("Vendor Invoice Discrepancy Transfer History", "VendorInvoiceDiscrepancyTransferHistory.List", "VendorInvoice.LIST.VendorInvoiceDiscrepancyTransferHistory", "VendorInvoiceDiscrepancyTransferHistory", DoSecurityLimits("Vendor Invoice Discrepancy Transfer History"), DoSearchGroup("Vendor Invoice Discrepancy Transfer History"));
            AddViewListItem("Vendor Invoice File Detail", "VendorInvoiceFileDetail.List", "VendorInvoice.LIST.FileDetail", "VendorInvoiceFileDetail", DoSecurityLimits("Vendor Invoice File Detail"), DoSearchGroup("Vendor Invoice File Detail"));
            AddViewListItem("Vendor Invoice Equipment Service Detail", "VendorInvoiceEquipmentServiceDetail.List", "VendorInvoice.LIST.ImportedChargeDetail", "VendorInvoiceEquipmentServiceDetail", DoSecurityLimits("Vendor Invoice Equipment Service Detail"), DoSearchGroup("Vendor Invoice Equipment Service Detail"));
            AddViewListItem("Vendor Invoice List", "Auto.VendorInvoices.VendorInvoiceList.List", "VendorInvoice.LIST.Summary", "VendorInvoiceList", DoSecurityLimits("Vendor Invoice List"), DoSearchGroup("Vendor Invoice List"));
        }
    }

    /// <summary>
    /// Parent menu that registers six child menus and no views, under the same "Accounting" parent
    /// key as UnofficialAccounting.
    /// </summary>
    public class VendorInvoicesandMedia : MenuBase {
        public const string SharedMetaKey = "VendorInvoicesandMedia";
        public const string SharedDbKey = "Vendor Invoices and Media";
        
        public VendorInvoicesandMedia()
            : base("Vendor Invoices and Media", "Vendor Invoices and Media") {
            PrimaryTableSchemaKey = "";
            Description = "Manage information relating to Vendor Invoices and Media.  Import vendor media.";
            ControlKey = "Standard";
            ParentKey = "Accounting";
        }

        /// <summary>
        /// Children are added in this order as new instances on each call, starting with
        /// VendorInvoices.
        /// </summary>
        public override void AddChildListItems() {
            AddChildListItem(new VendorInvoices());
            AddChildListItem(new CallDetail());
            AddChildListItem(new CallCharges());
            AddChildListItem(new RejectedImportedCalls());
            AddChildListItem(new RejectedCallCharges());
            AddChildListItem(new VendorMediaTemplate());
        }
    }
}
