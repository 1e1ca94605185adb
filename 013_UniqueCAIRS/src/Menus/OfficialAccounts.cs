/*
 * Builds the "Official Accounts" menu under "OfficialAccounting", with ten list views over billing
 * accounts and related records, and narrows most of them to official accounts. AddViewListItems
 * calls DoSearchGroup with each view title. The override here answers seven of those titles with
 * an AND group that holds an Account_Type = 1 ("Official") item, alongside whatever
 * AddGroupsToSearchGroup returns for the key. The other three titles go to the base method, so
 * view titles and case labels must match character for character.
 */
using Unique.Meta;
using MetaSearch = Unique.Meta.MetaSearch;

namespace Unique.CAIRS.Menus
{
  public class OfficialAccounts : MenuBase
  {
    public const string SharedMetaKey = "OfficialAccounts";
    public const string SharedDbKey = "Official Accounts";


    public OfficialAccounts():base("Official Accounts", "Official Accounts")
    {
      PrimaryTableSchemaKey = "BillingAccount";
      Description = "Manage information relating to your official billing accounts to include account number, type of charges, contact information, etc.";
      ControlKey = "Views";
      ParentKey = "OfficialAccounting";
    }


    /// <summary>
    /// Authorization Code, Billing Cycle Plan and Billing Account Note Category have no case in
    /// DoSearchGroup below. They therefore get the base search group without the Account_Type item.
    /// </summary>
    public override void AddViewListItems()
    {
      AddViewListItem("Billing Account", "BillingAccount.List.Details", "BillingAccount.LIST.Details", "BillingAccount", DoSecurityLimits("Billing Account"), DoSearchGroup("Billing Account"));
      // This view's list key is BillingAccountOfficial.List while its action key is a
      // BillingAccount list variant. The title is what selects its Account_Type case.
      AddViewListItem("Billing Account Official By Number", "BillingAccountOfficial.List", "BillingAccount.LIST.OfficialAccountByConfiguredItemNumber", "BillingAccountOfficialByNumber", DoSecurityLimits("Billing Account Official By Number"), DoSearchGroup("Billing Account Official By Number"));
      AddViewListItem("Authorization Code", "AuthorizationCode.List", "AuthorizationCodes.LIST", "AuthorizationCode", DoSecurityLimits("Authorization Code"), DoSearchGroup("Authorization Code"));
      AddViewListItem("Account Balance Unofficial Complete", "Auto.OfficialAccounts.AccountBalanceUnofficialComplete.List", "BillingAccount.LIST.OverdueStatus.Summary", "AccountBalanceUnofficialComplete", DoSecurityLimits("Account Balance Unofficial Complete"), DoSearchGroup("Account Balance Unofficial Complete"));
      AddViewListItem("Bills By Delivery Method", "BillExecution.List.BillsByDelivery", "BillExecution.LIST.ByDelivery", "BillsByDeliveryMethod", DoSecurityLimits("Bills By Delivery Method"), DoSearchGroup("Bills By Delivery Method"));
      AddViewListItem("Account By Building And Room", "Auto.OfficialAccounts.AccountByBuildingAndRoom.List", "BillingAccount.LIST.Building.Summary", "AccountByBuildingAndRoom", DoSecurityLimits("Account By Building And Room"), DoSearchGroup("Account By Building And Room"));
      AddViewListItem("Billing Account Notes View", "BillingAccountNotesView.List", "BillingAccount.LIST.Notes", "BillingAccountNotesView", DoSecurityLimits("Billing Account Notes View"), DoSearchGroup("Billing Account Notes View"));
      AddViewListItem("Billing Account List", "Auto.OfficialAccounts.BillingAccountList.List", "BillingAccount.LIST.Summary", "BillingAccountList", DoSecurityLimits("Billing Account List"), DoSearchGroup("Billing Account List"));
      AddViewListItem("Billing Cycle Plan", "Auto.OfficialAccounts.BillingCyclePlan.List", "BillingCyclePlan.LIST", "BillingCyclePlan", DoSecurityLimits("Billing Cycle Plan"), DoSearchGroup("Billing Cycle Plan"));
      AddViewListItem("Billing Account Note Category", "BillingAccountNoteCategory.List", "BillingAccountNoteCategory.LIST", "BillingAccountNoteCategory", DoSecurityLimits("Billing Account Note Category"), DoSearchGroup("Billing Account Note Category"));

    }

    /// <summary>
    /// Example: key "Bills By Delivery Method" yields a new " AND " group. Its Groups come from
    /// AddGroupsToSearchGroup("Bills By Delivery Method"), and its one added item tests
    /// Account_Type = "1" as a Byte. Any key without a case, including a misspelled title, returns
    /// base.DoSearchGroup(key) and lacks that item.
    /// </summary>
    internal override MetaSearch.Group DoSearchGroup(string key)
    {
      switch (key)
      {
        // Each case builds a fresh group, so no two views share a group instance. The seven cases
        // differ only in key and variable name.
        case "Billing Account":
          MetaSearch.Group mgBillingAccount = new MetaSearch.Group(" AND ");
          // Groups is assigned before the item is added. This class does not override
          // AddGroupsToSearchGroup, so the nested groups come from the base implementation.
          mgBillingAccount.Groups = AddGroupsToSearchGroup(key);
          // Value is the string "1", typed "Byte", with DisplayValue "Official"; Table, Caption
          // and the compare fields are empty strings.
          mgBillingAccount.AddItem(new MetaSearch.Item()
          {
            Table = "",
            Field = "Account_Type",
            Caption = "",
            SearchType = "=",
            IsNull = false,
            Value = "1",
            DisplayValue = "Official",
            DataType = "Byte",
            CompareTable = "",
            CompareField = ""
          });
          return mgBillingAccount;
        // The same official-only item is attached to the view that lists official accounts by
        // configured item number.
        case "Billing Account Official By Number":
          MetaSearch.Group mgBillingAccountOfficialByNumber = new MetaSearch.Group(" AND ");
          mgBillingAccountOfficialByNumber.Groups = AddGroupsToSearchGroup(key);
          mgBillingAccountOfficialByNumber.AddItem(new MetaSearch.Item()
          {
            Table = "",
            Field = "Account_Type",
            Caption = "",
            SearchType = "=",
            IsNull = false,
            Value = "1",
            DisplayValue = "Official",
            DataType = "Byte",
            CompareTable = "",
            CompareField = ""
          });
          return mgBillingAccountOfficialByNumber;
        // The title contains "Unofficial", yet the item added is the same Account_Type = 1
        // ("Official") test as the other cases.
        case "Account Balance Unofficial Complete":
          MetaSearch.Group mgAccountBalanceUnofficialComplete = new MetaSearch.Group(" AND ");
          mgAccountBalanceUnofficialComplete.Groups = AddGroupsToSearchGroup(key);
          mgAccountBalanceUnofficialComplete.AddItem(new MetaSearch.Item()
          {
            Table = "",
            Field = "Account_Type",
            Caption = "",
            SearchType = "=",
            IsNull = false,
            Value = "1",
            DisplayValue = "Official",
            DataType = "Byte",
            CompareTable = "",
            CompareField = ""
          });
          return mgAccountBalanceUnofficialComplete;
        case "Bills By Delivery Method":
          MetaSearch.Group mgBillsByDeliveryMethod = new MetaSearch.Group(" AND ");
          mgBillsByDeliveryMethod.Groups = AddGroupsToSearchGroup(key);
          mgBillsByDeliveryMethod.AddItem(new MetaSearch.Item()
          {
            Table = "",
            Field = "Account_Type",
            Caption = "",
            SearchType = "=",
            IsNull = false,
            Value = "1",
            DisplayValue = "Official",
            DataType = "Byte",
            CompareTable = "",
            CompareField = ""
          });
          return mgBillsByDeliveryMethod;
        case "Account By Building And Room":
          MetaSearch.Group mgAccountByBuildingAndRoom = new MetaSearch.Group(" AND ");
          mgAccountByBuildingAndRoom.Groups = AddGroupsToSearchGroup(key);
          mgAccountByBuildingAndRoom.AddItem(new MetaSearch.Item()
          {
            Table = "",
            Field = "Account_Type",
            Caption = "",
            SearchType = "=",
            IsNull = false,
            Value = "1",
            DisplayValue = "Official",
            DataType = "Byte",
            CompareTable = "",
            CompareField = ""
          });
          return mgAccountByBuildingAndRoom;
        case "Billing Account Notes View":
          MetaSearch.Group mgBillingAccountNotesView = new MetaSearch.Group(" AND ");
          mgBillingAccountNotesView.Groups = AddGroupsToSearchGroup(key);
          mgBillingAccountNotesView.AddItem(new MetaSearch.Item()
          {
            Table = "",
            Field = "Account_Type",
            Caption = "",
            SearchType = "=",
            IsNull = false,
            Value = "1",
            DisplayValue = "Official",
            DataType = "Byte",
            CompareTable = "",
            CompareField = ""
          });
          return mgBillingAccountNotesView;
        case "Billing Account List":
          MetaSearch.Group mgBillingAccountList = new MetaSearch.Group(" AND ");
          mgBillingAccountList.Groups = AddGroupsToSearchGroup(key);
          mgBillingAccountList.AddItem(new MetaSearch.Item()
          {
            Table = "",
            Field = "Account_Type",
            Caption = "",
            SearchType = "=",
            IsNull = false,
            Value = "1",
            DisplayValue = "Official",
            DataType = "Byte",
            CompareTable = "",
            CompareField = ""
          });
          return mgBillingAccountList;
      }
      // Reached for the three unfiltered titles and for any key that matches no case exactly. C#
      // string switch matching is ordinal and case-sensitive.
      return base.DoSearchGroup(key);
    }

  }
}
