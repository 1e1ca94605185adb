/*
 * Names the customer-code billing actions as dotted string keys and hands them to the action
 * registry through GetAllActions. AddBasic adds the standard keys it reads through the Key
 * properties, and AddAssoc adds the site-association part using SiteAssociationSchema. Only when
 * includeSubActions is true does GetSubActions add the assignment, account-history, funding,
 * summary and relationship keys. Three of the sub-action keys also have a readonly instance field
 * that holds the same text written out in full.
 */
using System.Collections;




namespace Unique.CAIRS.Common.Actions {
  public class BillingCustomerCode : Unique.CoreBase.ActionBase.IActionClass, Unique.CoreBase.ActionBase.IActionBasic, IActionSiteAssociation {
    /// <summary>
    /// Prefix of every const key in this class; for example ListActiveAccounts is
    /// "BillingCustomerCode.LIST.ActiveAccounts".
    /// </summary>
    public const string ClassName = "BillingCustomerCode";
    public const string Insert = ClassName + ".INSERT";
    public const string InsertBegin = ClassName + ".INSERT.BEGIN";
    public const string Update = ClassName + ".UPDATE";
    public const string Delete = ClassName + ".DELETE";
    public const string List = ClassName + ".LIST";
    public const string Select = ClassName + ".SELECT";

    public const string ListBilledAssignment = ClassName + ".LIST.BilledAssignment";
    public const string ListCustomerBilledAssignmentSearch = ClassName + ".LIST.CustomerBilledAssignmentSearch";
    /// <summary>
    /// These three keys use different verb segments: associating is under INSERT, unassigning under
    /// DELETE and syncing under SELECT, as in "BillingCustomerCode.SELECT.SyncAccounts".
    /// </summary>
    public const string AssociateBilledAssignment = ClassName + ".INSERT.AssociateBilledAssignment";
    /// <summary>
    /// This holds the same text as AssociateBilledAssignment, but as a literal rather than built
    /// from ClassName, so a change to ClassName would not reach it; the same holds for
    /// UnassignBilledAssignmentKey and SyncAccountsKey.
    /// </summary>
    public readonly string AssociateBilledAssignmentKey = "BillingCustomerCode.INSERT.AssociateBilledAssignment";
    public const string UnassignBilledAssignment = ClassName + ".DELETE.UnassignBilledAssignment";
    public readonly string UnassignBilledAssignmentKey = "BillingCustomerCode.DELETE.UnassignBilledAssignment";
    public const string SyncAccounts = ClassName + ".SELECT.SyncAccounts";
    public readonly string SyncAccountsKey = "BillingCustomerCode.SELECT.SyncAccounts";

    public const string ListActiveAccounts = ClassName + ".LIST.ActiveAccounts";
    public const string ListAccountHistory = ClassName + ".LIST.AccountHistory";
    public const string ListAccountOrgEnhanced = ClassName + ".LIST.AccountOrgEnhanced";
    public const string ListAccountHistoryEnhanced = ClassName + ".LIST.AccountHistoryEnhanced";
    /// <summary>
    /// The suffix repeats the word List, which gives
    /// "BillingCustomerCode.LIST.ListAccountFundingInfoEnhanced"; the next key does the same with
    /// ByCustomerCode appended.
    /// </summary>
    public const string ListAccountFundingInfoEnhanced = ClassName + ".LIST.ListAccountFundingInfoEnhanced";
    public const string ListAccountFundingInfoEnhancedByCustomerCode = ClassName + ".LIST.ListAccountFundingInfoEnhancedByCustomerCode";
    public const string ListBillingSummary = ClassName + ".LIST.BillingSummary";
    public const string ListTCORelationship = ClassName + ".LIST.TCORelationship";


    public const string SelectSiteAssoc = ClassName + ".SelectSiteAssoc";
    public const string UpdateSiteAssoc = ClassName + ".UpdateSiteAssoc";
    /// <summary>
    /// Cached schema behind SiteAssociationSchema; it is null until that getter is first read.
    /// </summary>
    private Unique.CAIRS.Common.Schema.Interfaces.IClsSiteAssociationSchema m_schSiteAssoc;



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

    public string ActionGroupName {
      get {
        return Unique.Utilities.StringManip.FormatVariableNameForDisplay(GetType().Name);
      }
    }

    /// <summary>
    /// Each call returns a fresh Hashtable, filled by the two helpers and, when includeSubActions
    /// is true, also by GetSubActions.
    /// </summary>
    public System.Collections.Hashtable GetAllActions(bool includeSubActions) {
      System.Collections.Hashtable actions = new System.Collections.Hashtable();
      AddBasic.AddBasicActionsToHashTable(actions, this, includeSubActions);

      // This runs regardless of includeSubActions.
      ActionBase.AddAssoc.AddSiteAssocActionsToHashTable(actions, this);


      if(includeSubActions)
        GetSubActions(actions);

      return actions;
    }
    #endregion
    /// <summary>
    /// Adds each sub-action const key with the Facade, DAO and Model execute targets; the readonly
    /// Key fields are not passed here, only the matching const keys.
    /// </summary>
    private void GetSubActions(System.Collections.Hashtable hstActions)
    {
      AddBasic.AddActionToHashTable(hstActions, ListBilledAssignment, new Execute[] { Execute.Facade, Execute.DAO, Execute.Model });
      AddBasic.AddActionToHashTable(hstActions, ListCustomerBilledAssignmentSearch, new Execute[] { Execute.Facade, Execute.DAO, Execute.Model });

      AddBasic.AddActionToHashTable(hstActions, AssociateBilledAssignment, new Execute[] { Execute.Facade, Execute.DAO, Execute.Model });
      AddBasic.AddActionToHashTable(hstActions, UnassignBilledAssignment, new Execute[] { Execute.Facade, Execute.DAO, Execute.Model });
      AddBasic.AddActionToHashTable(hstActions, SyncAccounts, new Execute[] { Execute.Facade, Execute.DAO, Execute.Model });

      AddBasic.AddActionToHashTable(hstActions, ListActiveAccounts, new Execute[] { Execute.Facade, Execute.DAO, Execute.Model });
      AddBasic.AddActionToHashTable(hstActions, ListAccountHistory, new Execute[] { Execute.Facade, Execute.DAO, Execute.Model });
      AddBasic.AddActionToHashTable(hstActions, ListAccountOrgEnhanced, new Execute[] { Execute.Facade, Execute.DAO, Execute.Model });
      AddBasic.AddActionToHashTable(hstActions, ListAccountHistoryEnhanced, new Execute[] { Execute.Facade, Execute.DAO, Execute.Model });
      AddBasic.AddActionToHashTable(hstActions, ListAccountFundingInfoEnhanced, new Execute[] { Execute.Facade, Execute.DAO, Execute.Model });
      AddBasic.AddActionToHashTable(hstActions, ListAccountFundingInfoEnhancedByCustomerCode, new Execute[] { Execute.Facade, Execute.DAO, Execute.Model });
      AddBasic.AddActionToHashTable(hstActions, ListBillingSummary, new Execute[] { Execute.Facade, Execute.DAO, Execute.Model });
      AddBasic.AddActionToHashTable(hstActions, ListTCORelationship, new Execute[] { Execute.Facade, Execute.DAO, Execute.Model });
    }

    /// <summary>
    /// Creates the CustomerCodeSiteAssoc schema object on the first read and returns that same
    /// instance from this object afterwards.
    /// </summary>
    public Unique.CAIRS.Common.Schema.Interfaces.IClsSiteAssociationSchema SiteAssociationSchema {
      get {
        if(m_schSiteAssoc == null) {
          m_schSiteAssoc = new Unique.DTO.Table.CustomerCodeSiteAssoc.SchemaName();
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

  }
}
