/*
 * Builds the "Order History" menu under "Orders" over Work_Order_Main, with nine work order list
 * views, seven of which are narrowed to closed or cancelled orders that are not trouble tickets.
 * For those seven titles, DoSearchGroup builds an AND group that carries an IsTroubleTicket =
 * False item. Its Groups are set to the list from AddGroupsToSearchGroup, which holds one OR group
 * of Current_Status = 5 (Complete) and Current_Status = 4 (Cancelled). Both overrides switch on
 * the same seven strings and fall back to the base methods for any other key.
 */
using Unique.Meta;
using MetaSearch = Unique.Meta.MetaSearch;

namespace Unique.CAIRS.Menus
{
  public class OrderHistory : MenuBase
  {
    public const string SharedMetaKey = "OrderHistory";
    public const string SharedDbKey = "OrderHistory";


    /// <summary>
    /// The menu key and SharedDbKey are both the unspaced "OrderHistory", while the caption is
    /// spaced.
    /// </summary>
    public OrderHistory():base("OrderHistory", "Order History")
    {
      // The underscored table name Work_Order_Main is also the list key of the first view below.
      PrimaryTableSchemaKey = "Work_Order_Main";
      Description = "All closed and cancelled orders";
      ControlKey = "Views";
      ParentKey = "Orders";
    }


    /// <summary>
    /// The two category views at the end have no case in either override. They therefore receive
    /// only the base search group, without the status or trouble ticket items.
    /// </summary>
    public override void AddViewListItems()
    {
      // This first view lists through "DisplayBasicMenuView.WorkOrderMain" with the action key
      // "WorkOrder.LIST", unlike the views after it.
      AddViewListItem("Work Order Main", "DisplayBasicMenuView.WorkOrderMain", "WorkOrder.LIST", "Work_Order_Main", DoSecurityLimits("Work Order Main"), DoSearchGroup("Work Order Main"));
      // From this view through Order Equipment Service View, five views share the action key
      // "WorkOrderMain.LIST.HISTORYLIST" and differ only in title and list key.
      AddViewListItem("Work Order List View With Circuit", "WorkOrderMain.List.HistoryWithCircuit", "WorkOrderMain.LIST.HISTORYLIST", "WorkOrderListViewWithCircuit", DoSecurityLimits("Work Order List View With Circuit"), DoSearchGroup("Work Order List View With Circuit"));
      AddViewListItem("Work Order List View With Phone", "WorkOrderMain.List.HistoryWithPhone", "WorkOrderMain.LIST.HISTORYLIST", "WorkOrderListViewWithPhone", DoSecurityLimits("Work Order List View With Phone"), DoSearchGroup("Work Order List View With Phone"));
      AddViewListItem("Work Order Custom Field View", "WorkOrderReport.List.CustomFields", "WorkOrderMain.LIST.HISTORYLIST", "WorkOrderCustomFieldView", DoSecurityLimits("Work Order Custom Field View"), DoSearchGroup("Work Order Custom Field View"));
      AddViewListItem("Work Order Note List", "WorkOrderNote.List.FromMenu", "WorkOrderMain.LIST.HISTORYLIST", "WorkOrderNoteList", DoSecurityLimits("Work Order Note List"), DoSearchGroup("Work Order Note List"));
      AddViewListItem("Order Equipment Service View", "OrderEquipmentServiceView.List", "WorkOrderMain.LIST.HISTORYLIST", "OrderEquipmentServiceView", DoSecurityLimits("Order Equipment Service View"), DoSearchGroup("Order Equipment Service View"));
      // The expanded view has its own summary action key, but its title still selects the same
      // status and trouble ticket filters.
      AddViewListItem("Work Order List View Expanded", "Auto.OrderHistory.WorkOrderListViewExpanded.List", "WorkOrderMain.LIST.HistoryListSummary", "WorkOrderListViewExpanded", DoSecurityLimits("Work Order List View Expanded"), DoSearchGroup("Work Order List View Expanded"));
      AddViewListItem("Work Order Category", "WorkOrderCategory.List", "WorkOrderCategory.LIST", "WorkOrderCategory", DoSecurityLimits("Work Order Category"), DoSearchGroup("Work Order Category"));
      AddViewListItem("Work Order Note Category", "WorkOrderNoteCategory.List", "WorkOrderNoteCategory.LIST", "WorkOrderNoteCategory", DoSecurityLimits("Work Order Note Category"), DoSearchGroup("Work Order Note Category"));
    }

    /// <summary>
    /// Example: key "Work Order Note List" returns an " AND " group whose single item is
    /// IsTroubleTicket = "False" (Boolean), with the status OR group in its Groups. A trouble
    /// ticket with Current_Status 5 fits the OR group but not the item. A key with no case goes to
    /// base.DoSearchGroup.
    /// </summary>
    internal override MetaSearch.Group DoSearchGroup(string key)
    {
      switch (key)
      {
        // The seven case labels are the exact titles passed from AddViewListItems. Renaming a
        // title there without renaming it here drops both filters for that view.
        case "Work Order Main":
          MetaSearch.Group mgWorkOrderMain = new MetaSearch.Group(" AND ");
          // Groups comes from the override below with the same key. A title added to this switch
          // but not to that one gets whatever base.AddGroupsToSearchGroup returns instead of the
          // status group.
          mgWorkOrderMain.Groups = AddGroupsToSearchGroup(key);
          // DisplayValue is empty here, unlike the status items, and the compared value is the
          // string "False" typed "Boolean".
          mgWorkOrderMain.AddItem(new MetaSearch.Item()
          {
            Table = "",
            Field = "IsTroubleTicket",
            Caption = "",
            SearchType = "=",
            IsNull = false,
            Value = "False",
            DisplayValue = "",
            DataType = "Boolean",
            CompareTable = "",
            CompareField = ""
          });
          return mgWorkOrderMain;
        case "Work Order List View With Circuit":
          MetaSearch.Group mgWorkOrderListViewWithCircuit = new MetaSearch.Group(" AND ");
          mgWorkOrderListViewWithCircuit.Groups = AddGroupsToSearchGroup(key);
          mgWorkOrderListViewWithCircuit.AddItem(new MetaSearch.Item()
          {
            Table = "",
            Field = "IsTroubleTicket",
            Caption = "",
            SearchType = "=",
            IsNull = false,
            Value = "False",
            DisplayValue = "",
            DataType = "Boolean",
            CompareTable = "",
            CompareField = ""
          });
          return mgWorkOrderListViewWithCircuit;
        case "Work Order List View With Phone":
          MetaSearch.Group mgWorkOrderListViewWithPhone = new MetaSearch.Group(" AND ");
          mgWorkOrderListViewWithPhone.Groups = AddGroupsToSearchGroup(key);
          mgWorkOrderListViewWithPhone.AddItem(new MetaSearch.Item()
          {
            Table = "",
            Field = "IsTroubleTicket",
            Caption = "",
            SearchType = "=",
            IsNull = false,
            Value = "False",
            DisplayValue = "",
            DataType = "Boolean",
            CompareTable = "",
            CompareField = ""
          });
          return mgWorkOrderListViewWithPhone;
        case "Work Order Custom Field View":
          MetaSearch.Group mgWorkOrderCustomFieldView = new MetaSearch.Group(" AND ");
          mgWorkOrderCustomFieldView.Groups = AddGroupsToSearchGroup(key);
          mgWorkOrderCustomFieldView.AddItem(new MetaSearch.Item()
          {
            Table = "",
            Field = "IsTroubleTicket",
            Caption = "",
            SearchType = "=",
            IsNull = false,
            Value = "False",
            DisplayValue = "",
            DataType = "Boolean",
            CompareTable = "",
            CompareField = ""
          });
          return mgWorkOrderCustomFieldView;
        case "Work Order Note List":
          MetaSearch.Group mgWorkOrderNoteList = new MetaSearch.Group(" AND ");
          mgWorkOrderNoteList.Groups = AddGroupsToSearchGroup(key);
          mgWorkOrderNoteList.AddItem(new MetaSearch.Item()
          {
            Table = "",
            Field = "IsTroubleTicket",
            Caption = "",
            SearchType = "=",
            IsNull = false,
            Value = "False",
            DisplayValue = "",
            DataType = "Boolean",
            CompareTable = "",
            CompareField = ""
          });
          return mgWorkOrderNoteList;
        case "Order Equipment Service View":
          // The group built here is identical to the other cases; only the key and variable name
          // differ.
          MetaSearch.Group mgProcessFrequencyOrderEquipmentServiceView = new MetaSearch.Group(" AND ");
          mgProcessFrequencyOrderEquipmentServiceView.Groups = AddGroupsToSearchGroup(key);
          mgProcessFrequencyOrderEquipmentServiceView.AddItem(new MetaSearch.Item()
          {
            Table = "",
            Field = "IsTroubleTicket",
            Caption = "",
            SearchType = "=",
            IsNull = false,
            Value = "False",
            DisplayValue = "",
            DataType = "Boolean",
            CompareTable = "",
            CompareField = ""
          });
          return mgProcessFrequencyOrderEquipmentServiceView;
        case "Work Order List View Expanded":
          MetaSearch.Group mgWorkOrderListViewExpanded = new MetaSearch.Group(" AND ");
          mgWorkOrderListViewExpanded.Groups = AddGroupsToSearchGroup(key);
          mgWorkOrderListViewExpanded.AddItem(new MetaSearch.Item()
          {
            Table = "",
            Field = "IsTroubleTicket",
            Caption = "",
            SearchType = "=",
            IsNull = false,
            Value = "False",
            DisplayValue = "",
            DataType = "Boolean",
            CompareTable = "",
            CompareField = ""
          });
          return mgWorkOrderListViewExpanded;
      }
      // Reached by "Work Order Category", "Work Order Note Category" and any key that does not
      // match a case exactly, since string matching is ordinal and case-sensitive.
      return base.DoSearchGroup(key);
    }
    /// <summary>
    /// For each of the seven titles, returns a new one-element list, so every DoSearchGroup call
    /// gets its own OR group instance. Example: "Work Order List View Expanded" yields one group
    /// with Current_Status = "5" (Complete) and Current_Status = "4" (Cancelled), both typed Int32.
    /// </summary>
    internal override System.Collections.Generic.List<MetaSearch.Group> AddGroupsToSearchGroup(string key)
    {
      switch (key)
      {
        // The case labels mirror those in DoSearchGroup one for one, and must stay in step with
        // them.
        case "Work Order Main":
          MetaSearch.Group olamgWorkOrderMain = new MetaSearch.Group(" OR ");
          // Status 5 is shown as "Complete". In every case the items are added in the order 5,
          // then 4.
          olamgWorkOrderMain.AddItem(new MetaSearch.Item()
          {
            Table = "",
            Field = "Current_Status",
            Caption = "",
            SearchType = "=",
            IsNull = false,
            Value = "5",
            DisplayValue = "Complete",
            DataType = "Int32",
            CompareTable = "",
            CompareField = ""
          });
          // Status 4 is shown as "Cancelled". Joined by the " OR " separator, either status value
          // is enough for this group.
          olamgWorkOrderMain.AddItem(new MetaSearch.Item()
          {
            Table = "",
            Field = "Current_Status",
            Caption = "",
            SearchType = "=",
            IsNull = false,
            Value = "4",
            DisplayValue = "Cancelled",
            DataType = "Int32",
            CompareTable = "",
            CompareField = ""
          });
          // The result is wrapped in a list because DoSearchGroup assigns it directly to a group's
          // Groups property.
          return new System.Collections.Generic.List<MetaSearch.Group>() { olamgWorkOrderMain };
        case "Work Order List View With Circuit":
          MetaSearch.Group olamgWorkOrderListViewWithCircuit = new MetaSearch.Group(" OR ");
          olamgWorkOrderListViewWithCircuit.AddItem(new MetaSearch.Item()
          {
            Table = "",
            Field = "Current_Status",
            Caption = "",
            SearchType = "=",
            IsNull = false,
            Value = "5",
            DisplayValue = "Complete",
            DataType = "Int32",
            CompareTable = "",
            CompareField = ""
          });
          olamgWorkOrderListViewWithCircuit.AddItem(new MetaSearch.Item()
          {
            Table = "",
            Field = "Current_Status",
            Caption = "",
            SearchType = "=",
            IsNull = false,
            Value = "4",
            DisplayValue = "Cancelled",
            DataType = "Int32",
            CompareTable = "",
            CompareField = ""
          });
          return new System.Collections.Generic.List<MetaSearch.Group>() { olamgWorkOrderListViewWithCircuit };
        case "Work Order List View With Phone":
          MetaSearch.Group olamgWorkOrderListViewWithPhone = new MetaSearch.Group(" OR ");
          olamgWorkOrderListViewWithPhone.AddItem(new MetaSearch.Item()
          {
            Table = "",
            Field = "Current_Status",
            Caption = "",
            SearchType = "=",
            IsNull = false,
            Value = "5",
            DisplayValue = "Complete",
            DataType = "Int32",
            CompareTable = "",
            CompareField = ""
          });
          olamgWorkOrderListViewWithPhone.AddItem(new MetaSearch.Item()
          {
            Table = "",
            Field = "Current_Status",
            Caption = "",
            SearchType = "=",
            IsNull = false,
            Value = "4",
            DisplayValue = "Cancelled",
            DataType = "Int32",
            CompareTable = "",
            CompareField = ""
          });
          return new System.Collections.Generic.List<MetaSearch.Group>() { olamgWorkOrderListViewWithPhone };
        case "Work Order Custom Field View":
          MetaSearch.Group olamgWorkOrderCustomFieldView = new MetaSearch.Group(" OR ");
          olamgWorkOrderCustomFieldView.AddItem(new MetaSearch.Item()
          {
            Table = "",
            Field = "Current_Status",
            Caption = "",
            SearchType = "=",
            IsNull = false,
            Value = "5",
            DisplayValue = "Complete",
            DataType = "Int32",
            CompareTable = "",
            CompareField = ""
          });
          olamgWorkOrderCustomFieldView.AddItem(new MetaSearch.Item()
          {
            Table = "",
            Field = "Current_Status",
            Caption = "",
            SearchType = "=",
            IsNull = false,
            Value = "4",
            DisplayValue = "Cancelled",
            DataType = "Int32",
            CompareTable = "",
            CompareField = ""
          });
          return new System.Collections.Generic.List<MetaSearch.Group>() { olamgWorkOrderCustomFieldView };
        case "Work Order Note List":
          MetaSearch.Group olamgWorkOrderNoteList = new MetaSearch.Group(" OR ");
          olamgWorkOrderNoteList.AddItem(new MetaSearch.Item()
          {
            Table = "",
            Field = "Current_Status",
            Caption = "",
            SearchType = "=",
            IsNull = false,
            Value = "5",
            DisplayValue = "Complete",
            DataType = "Int32",
            CompareTable = "",
            CompareField = ""
          });
          olamgWorkOrderNoteList.AddItem(new MetaSearch.Item()
          {
            Table = "",
            Field = "Current_Status",
            Caption = "",
            SearchType = "=",
            IsNull = false,
            Value = "4",
            DisplayValue = "Cancelled",
            DataType = "Int32",
            CompareTable = "",
            CompareField = ""
          });
          return new System.Collections.Generic.List<MetaSearch.Group>() { olamgWorkOrderNoteList };
        // This builds the same pair of status items for the equipment service view.
        case "Order Equipment Service View":
          MetaSearch.Group olamgProcessFrequencyOrderEquipmentServiceView = new MetaSearch.Group(" OR ");
          olamgProcessFrequencyOrderEquipmentServiceView.AddItem(new MetaSearch.Item()
          {
            Table = "",
            Field = "Current_Status",
            Caption = "",
            SearchType = "=",
            IsNull = false,
            Value = "5",
            DisplayValue = "Complete",
            DataType = "Int32",
            CompareTable = "",
            CompareField = ""
          });
          olamgProcessFrequencyOrderEquipmentServiceView.AddItem(new MetaSearch.Item()
          {
            Table = "",
            Field = "Current_Status",
            Caption = "",
            SearchType = "=",
            IsNull = false,
            Value = "4",
            DisplayValue = "Cancelled",
            DataType = "Int32",
            CompareTable = "",
            CompareField = ""
          });
          return new System.Collections.Generic.List<MetaSearch.Group>() { olamgProcessFrequencyOrderEquipmentServiceView };
        case "Work Order List View Expanded":
          MetaSearch.Group olamgWorkOrderListViewExpanded = new MetaSearch.Group(" OR ");
          olamgWorkOrderListViewExpanded.AddItem(new MetaSearch.Item()
          {
            Table = "",
            Field = "Current_Status",
            Caption = "",
            SearchType = "=",
            IsNull = false,
            Value = "5",
            DisplayValue = "Complete",
            DataType = "Int32",
            CompareTable = "",
            CompareField = ""
          });
          olamgWorkOrderListViewExpanded.AddItem(new MetaSearch.Item()
          {
            Table = "",
            Field = "Current_Status",
            Caption = "",
            SearchType = "=",
            IsNull = false,
            Value = "4",
            DisplayValue = "Cancelled",
            DataType = "Int32",
            CompareTable = "",
            CompareField = ""
          });
          return new System.Collections.Generic.List<MetaSearch.Group>() { olamgWorkOrderListViewExpanded };
      }
      // A title must appear in both switches to get both the trouble ticket item and the status
      // group. Any other key defers to the base method.
      return base.AddGroupsToSearchGroup(key);
    }

  }
}
