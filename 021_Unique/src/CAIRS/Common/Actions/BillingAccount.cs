/*
 * Declares the string keys that name each billing-account action and gathers them into a Hashtable
 * when GetAllActions is called. Every key is ClassName plus a dotted suffix, so all of them start
 * with "BillingAccount." and, being const, can be compared or switched on as compile-time
 * constants. GetAllActions first passes this object to AddBasic, which reads the standard keys
 * through the Key properties, and then to AddAssoc, which is given the object that exposes
 * SiteAssociationSchema and the two site-association keys. Only when includeSubActions is true
 * does it add the extra list and update keys, each paired with the Facade, DAO and Model execute
 * targets.
 */
using System.Collections;

using Unique.CoreBase.ActionBase;



namespace Unique.CAIRS.Common.Actions {
  /// <summary>
  /// Besides the six standard action keys, the class exposes a lazily built site-association
  /// schema, two site-association keys and a summary-list key that points at ListSummary.
  /// </summary>
  public class BillingAccount : Unique.CoreBase.ActionBase.IActionClass, Unique.CoreBase.ActionBase.IActionBasic, IActionSiteAssociation , IActionSummaryList {
    /// <summary>
    /// Prefix of every key in this class, so changing it renames all of them at once; for example
    /// Insert is ClassName + ".INSERT", which gives "BillingAccount.INSERT".
    /// </summary>
    public const string ClassName = "BillingAccount"; 
    public const string Insert = ClassName + ".INSERT";
    /// <summary>
    /// The text is "BillingAccount.INSERT.BEGIN", which begins with the full text of the Insert
    /// key, so a plain prefix match on Insert would also hit this key.
    /// </summary>
    public const string InsertBegin = ClassName + ".INSERT.BEGIN";
    public const string Update = ClassName + ".UPDATE";
    public const string Delete = ClassName + ".DELETE";
    public const string List = ClassName + ".LIST";
    public const string Select = ClassName + ".SELECT";

    /// <summary>
    /// The site-association keys put their verb straight after the class name, as in
    /// "BillingAccount.SelectSiteAssoc", rather than under an upper-case segment such as SELECT or
    /// UPDATE.
    /// </summary>
    public const string SelectSiteAssoc = ClassName + ".SelectSiteAssoc";
    public const string UpdateSiteAssoc = ClassName + ".UpdateSiteAssoc";
    /// <summary>
    /// Cached schema object behind SiteAssociationSchema; it stays null until that getter is first
    /// read.
    /// </summary>
    private Unique.CAIRS.Common.Schema.Interfaces.IClsSiteAssociationSchema m_schSiteAssoc;

    /// <summary>
    /// DeleteFromList and UpdateAddress are added to the table only inside the includeSubActions
    /// branch of GetAllActions, not with the standard delete and update keys.
    /// </summary>
    public const string DeleteFromList = ClassName + ".DELETE.FromList";
    public const string UpdateAddress = ClassName + ".UPDATE.UpdateAddress";


    // List Methods
    public const string GetAccountNumbersForSM = ClassName + ".LIST.GetAccountNumbersForSM";
    public const string GetAccountNumberForSubscriber = ClassName + ".LIST.GetAccountNumberForSubscriber";
    public const string GetAvailableAcctsForSubs = ClassName + ".LIST.GetAvailableAcctsForSubs";
    /// <summary>
    /// The constant's name ends in AccountNumber, but its text ends in "GetSubscriberForAccount";
    /// any code that matches on the text must use the shorter form.
    /// </summary>
    public const string GetSubscriberForAccountNumber = ClassName + ".LIST.GetSubscriberForAccount";
    public const string GetAccountsWithDirNumber = ClassName + ".LIST.GetAccountsByDirNumber";
    public const string ListTCOorSubscriberAccounts = ClassName + ".LIST.TCOorSubscriberAccounts";
    public const string GetBillingPeriodsFromBillingPeriodGuid = ClassName + ".LIST.GetBillingPeriodsFromBillingPeriodGuid";
    public const string GetRecurringEquipmentChargesByExtAndDate = ClassName + ".LIST.GetRecurringEquipmentChargesByExtAndDate";
    public const string GetOneTimeEquipmentChargesByExtAndDate = ClassName + ".LIST.GetOneTimeEquipmentChargesByExtAndDate";
    public const string GetOrgDropDownTableWithAccountGuid = ClassName + ".LIST.GetOrgDropDownTableWithAccountGuid";
  
    // TKT-47367: Change Starting F/Y on an Account
    public const string GetCreationDateOfTheAccount = ClassName + ".LIST.GetCreationDateOfTheAccount";


    // Official Account Management
    public const string ListOfficialAccountByConfiguredItemNumber = ClassName + ".LIST.OfficialAccountByConfiguredItemNumber";

    // stored procedures
    public const string ListAccountByDirNumber = ClassName + ".LIST.ACCOUNTBYDIRNUMBER";
    /// <summary>
    /// This summary key breaks the pattern of the pairs below: its text is
    /// "BillingAccount.LIST.ListAccountByDirNumberSummary", not the list key's text with ".Summary"
    /// added.
    /// </summary>
    public const string ListAccountByDirNumberSummary = ClassName + ".LIST.ListAccountByDirNumberSummary";

    /// <summary>
    /// Each of these summary keys is its list key's text plus ".Summary", for example
    /// "BillingAccount.LIST.OverdueStatus" and "BillingAccount.LIST.OverdueStatus.Summary".
    /// </summary>
    public const string ListByOverdueStatus = ClassName + ".LIST.OverdueStatus";
    public const string ListByOverdueStatusSummary = ClassName + ".LIST.OverdueStatus.Summary";
    
    public const string ListByBuilding = ClassName + ".LIST.Building";
    public const string ListByBuildingSummary = ClassName + ".LIST.Building.Summary";

    public const string ListPendingStatusChange = ClassName + ".LIST.PendingStatusChange";
    public const string ListByBadPayment = ClassName + ".LIST.ByBadPayment";
    public const string ListUnofficialBillsummary = ClassName + ".LIST.UnofficialBillingSummary";

    public const string UpdateBillingEndDate = ClassName + ".UPDATE.BillingEndDate";

    /// <summary>
    /// ListSummaryKey returns this same key, so the summary-list member and the sub-action table
    /// share one string.
    /// </summary>
    public const string ListSummary = ClassName + ".LIST.Summary";
    public const string ListLastBilledHistoryByAccountGUID = ClassName + ".LIST.LastBilledHistoryByAccountGUID";
    public const string BillTotalSummary = ClassName + ".LIST.BillTotalSummary";

        public const string ListDetails = ClassName + ".LIST.Details";

            /// <summary>
            /// These account-related list keys are registered inside the includeSubActions branch,
            /// so they appear in the table only when that flag is true.
            /// </summary>
            public const string ListOrdersForAccount = ClassName + ".LIST.OrdersForAccount";
            public const string ListTroublesForAccount = ClassName + ".LIST.TroublesForAccount";
            public const string ListTasksForAccount = ClassName + ".LIST.TasksForAccount";
            public const string ListTCOSubscribersForAccount = ClassName + ".LIST.TCOSubscribersForAccount";
            public const string ListNotes = ClassName + ".LIST.Notes";

        public const string ListByFundedProgram = ClassName + ".LIST.ByFundedProgram";

        public const string ListByFiscalYear = ClassName + ".LIST.ByFiscalYear";
        public const string ListUnassignedToFiscalYear = ClassName + ".LIST.UnassignedToFiscalYear";
        public const string UpdateCreateAssociatedDynamicRecords = ClassName + ".UPDATE.CreateAssociatedDynamicRecords";

    #region IActionClass Members

    public string DeleteKey {
      get {
        return Delete;
      }
    }

    public string InsertBeginKey {
      get {
        return InsertBegin;
      }
    }

    public string InsertKey {
      get {
        return Insert;
      }
    }

    public string ListKey {
      get {
        return List;
      }
    }

    public string SelectKey {
      get {
        return Select;
      }
    }

    public string UpdateKey {
      get {
        return Update;
      }
    }

    /// <summary>
    /// Creates the BillingAccountSiteAssoc schema object on the first read and returns that same
    /// instance on every later read from this BillingAccount object.
    /// </summary>
    public Unique.CAIRS.Common.Schema.Interfaces.IClsSiteAssociationSchema SiteAssociationSchema {
      get {
        if(m_schSiteAssoc == null) {
          m_schSiteAssoc = new Unique.DTO.Table.BillingAccountSiteAssoc.SchemaName();
        }
        return m_schSiteAssoc;
      }
    }

    public string SelectSiteAssociationKey {
      get { return SelectSiteAssoc; }
    }

    public string UpdateSiteAssociationKey {
      get { return UpdateSiteAssoc; }
    }


    public string ActionGroupName {
      get {
        // GetType().Name is the simple name of the runtime type, "BillingAccount" for this class,
        // so the display group name follows the class name, and a subclass would get its own name.
        return Unique.Utilities.StringManip.FormatVariableNameForDisplay(GetType().Name);
      }
    }

    /// <summary>
    /// Builds a new Hashtable on each call, so a caller can change the returned table without
    /// affecting the table returned by a later call.
    /// </summary>
    public System.Collections.Hashtable GetAllActions(bool includeSubActions) {
      System.Collections.Hashtable actions = new System.Collections.Hashtable();

      // The standard keys go in first, and the includeSubActions flag is passed on to the helper
      // as well.
      AddBasic.AddBasicActionsToHashTable(actions, this, includeSubActions);
      // This runs whether or not includeSubActions is set, so the site-association step does not
      // depend on the flag.
      ActionBase.AddAssoc.AddSiteAssocActionsToHashTable(actions, this);

      // Each key in this branch is handed over with the same three Execute values, Facade, DAO and
      // Model.
      if(includeSubActions) {
                        
        
        AddBasic.AddActionToHashTable(actions, ListSummary, new Execute[] { Execute.Facade, Execute.DAO, Execute.Model });

        AddBasic.AddActionToHashTable(actions, DeleteFromList, new Execute[] { Execute.Facade, Execute.DAO, Execute.Model });
        AddBasic.AddActionToHashTable(actions, UpdateAddress, new Execute[] { Execute.Facade, Execute.DAO, Execute.Model });
      
        AddBasic.AddActionToHashTable(actions, GetAccountNumbersForSM, new Execute[] { Execute.Facade, Execute.DAO, Execute.Model });
        AddBasic.AddActionToHashTable(actions, GetAccountNumberForSubscriber, new Execute[] { Execute.Facade, Execute.DAO, Execute.Model });
        AddBasic.AddActionToHashTable(actions, GetAvailableAcctsForSubs, new Execute[] { Execute.Facade, Execute.DAO, Execute.Model });
        AddBasic.AddActionToHashTable(actions, GetSubscriberForAccountNumber, new Execute[] { Execute.Facade, Execute.DAO, Execute.Model });
        AddBasic.AddActionToHashTable(actions, ListTCOorSubscriberAccounts, new Execute[] { Execute.Facade, Execute.DAO, Execute.Model });
        AddBasic.AddActionToHashTable(actions, GetBillingPeriodsFromBillingPeriodGuid, new Execute[] { Execute.Facade, Execute.DAO, Execute.Model });
        AddBasic.AddActionToHashTable(actions, GetRecurringEquipmentChargesByExtAndDate, new Execute[] { Execute.Facade, Execute.DAO, Execute.Model });
        AddBasic.AddActionToHashTable(actions, GetOneTimeEquipmentChargesByExtAndDate, new Execute[] { Execute.Facade, Execute.DAO, Execute.Model });
      
        //  stored procedures
        AddBasic.AddActionToHashTable(actions, ListAccountByDirNumber, new Execute[] { Execute.Facade, Execute.DAO, Execute.Model });
        AddBasic.AddActionToHashTable(actions, ListAccountByDirNumberSummary, new Execute[] { Execute.Facade, Execute.DAO, Execute.Model });

        AddBasic.AddActionToHashTable(actions, ListByOverdueStatus, new Execute[] { Execute.Facade, Execute.DAO, Execute.Model });
        AddBasic.AddActionToHashTable(actions, ListByOverdueStatusSummary, new Execute[] { Execute.Facade, Execute.DAO, Execute.Model });

        AddBasic.AddActionToHashTable(actions, ListByBuilding, new Execute[] { Execute.Facade, Execute.DAO, Execute.Model });
        AddBasic.AddActionToHashTable(actions, ListByBuildingSummary, new Execute[] { Execute.Facade, Execute.DAO, Execute.Model });

        AddBasic.AddActionToHashTable(actions, ListPendingStatusChange, new Execute[] { Execute.Facade, Execute.DAO, Execute.Model });
        AddBasic.AddActionToHashTable(actions, ListByBadPayment, new Execute[] { Execute.Facade, Execute.DAO, Execute.Model });
        AddBasic.AddActionToHashTable(actions, ListUnofficialBillsummary, new Execute[] { Execute.Facade, Execute.DAO, Execute.Model });


        AddBasic.AddActionToHashTable(actions, GetOrgDropDownTableWithAccountGuid, new Execute[] { Execute.Facade, Execute.DAO, Execute.Model });
     // TKT-47367: Change Starting F/Y on an Account
        AddBasic.AddActionToHashTable(actions, GetCreationDateOfTheAccount, new Execute[] { Execute.Facade, Execute.DAO, Execute.Model });

        AddBasic.AddActionToHashTable(actions, UpdateBillingEndDate, new Execute[] { Execute.Facade, Execute.DAO, Execute.Model });
        AddBasic.AddActionToHashTable(actions, ListLastBilledHistoryByAccountGUID, new Execute[] { Execute.Facade, Execute.DAO, Execute.Model });
        AddBasic.AddActionToHashTable(actions, BillTotalSummary, new Execute[] { Execute.Facade, Execute.DAO, Execute.Model });

      // Although these calls are indented like code outside the branch, they and the calls down to
      // UpdateCreateAssociatedDynamicRecords still sit inside the includeSubActions block, whose
      // closing brace comes after them.
      AddBasic.AddActionToHashTable(actions, ListOfficialAccountByConfiguredItemNumber, new Execute[] { Execute.Facade, Execute.DAO, Execute.Model });

      AddBasic.AddActionToHashTable(actions,  ListOrdersForAccount, new Execute[] { Execute.Facade, Execute.DAO, Execute.Model });
      AddBasic.AddActionToHashTable(actions, ListTroublesForAccount, new Execute[] { Execute.Facade, Execute.DAO, Execute.Model });
      AddBasic.AddActionToHashTable(actions, ListTCOSubscribersForAccount, new Execute[] { Execute.Facade, Execute.DAO, Execute.Model });
      AddBasic.AddActionToHashTable(actions, ListTasksForAccount, new Execute[] { Execute.Facade, Execute.DAO, Execute.Model });

      AddBasic.AddActionToHashTable(actions, ListDetails, new Execute[] { Execute.Facade, Execute.DAO, Execute.Model });

      AddBasic.AddActionToHashTable(actions, ListNotes, new Execute[] { Execute.Facade, Execute.DAO, Execute.Model });

      AddBasic.AddActionToHashTable(actions, ListByFundedProgram, new Execute[] { Execute.Facade, Execute.DAO, Execute.Model });

      AddBasic.AddActionToHashTable(actions, ListByFiscalYear, new Execute[] { Execute.Facade, Execute.DAO, Execute.Model });
      AddBasic.AddActionToHashTable(actions, ListUnassignedToFiscalYear, new Execute[] { Execute.Facade, Execute.DAO, Execute.Model });

      AddBasic.AddActionToHashTable(actions, UpdateCreateAssociatedDynamicRecords, new Execute[] { Execute.Facade, Execute.DAO, Execute.Model });
    }

    // When includeSubActions is false, the table holds only what the two helper calls added.
    return actions;
  }

  #endregion

  #region IActionSummaryList Members

  /// <summary>
  /// Points at the same ListSummary key that GetAllActions registers as a sub-action.
  /// </summary>
  public string ListSummaryKey {
    get {
      return ListSummary;
    }
  }

  #endregion
}
}
