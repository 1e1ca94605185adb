/*
 * Defines the BillingPeriodAggregate action keys and builds their registry table in GetAllActions.
 * The six standard keys go in through AddBasic. Only when includeSubActions is true are two list
 * keys added, one for aggregates by invoice and one by customer code, each with the Facade, DAO
 * and Model execute targets.
 */
using System.Collections;




namespace Unique.CAIRS.Common.Actions {
  public class BillingPeriodAggregate : Unique.CoreBase.ActionBase.IActionClass, Unique.CoreBase.ActionBase.IActionBasic {
    public const string ClassName = "BillingPeriodAggregate";
    public const string Insert = ClassName + ".INSERT";
    public const string InsertBegin = ClassName + ".INSERT.BEGIN";
    public const string Update = ClassName + ".UPDATE";
    public const string Delete = ClassName + ".DELETE";
    public const string List = ClassName + ".LIST";
    public const string Select = ClassName + ".SELECT";

    /// <summary>
    /// Both keys sit under the LIST segment and repeat the class name in their suffix, for example
    /// "BillingPeriodAggregate.LIST.BillingPeriodAggregateByInvoice".
    /// </summary>
    public const string ListBillingPeriodAggregateByInvoice = ClassName + ".LIST.BillingPeriodAggregateByInvoice";
    public const string ListBillingPeriodAggregateByCustomerCode = ClassName + ".LIST.BillingPeriodAggregateByCustomerCode";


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
    /// Returns a new Hashtable on each call; when includeSubActions is false, it holds only
    /// AddBasic's entries.
    /// </summary>
    public System.Collections.Hashtable GetAllActions(bool includeSubActions) {
      System.Collections.Hashtable actions = new System.Collections.Hashtable();
      AddBasic.AddBasicActionsToHashTable(actions, this, includeSubActions);

      if(includeSubActions) {
        GetAllActions_SubActions(actions);
      }

      return actions;
    }

    /// <summary>
    /// Adds the two aggregate list keys declared above and nothing else.
    /// </summary>
    private void GetAllActions_SubActions(System.Collections.Hashtable hstActions) {
      AddBasic.AddActionToHashTable(hstActions, ListBillingPeriodAggregateByInvoice, new Execute[] { Execute.Facade, Execute.DAO, Execute.Model });
      AddBasic.AddActionToHashTable(hstActions, ListBillingPeriodAggregateByCustomerCode, new Execute[] { Execute.Facade, Execute.DAO, Execute.Model });
    }

    #endregion
  }
}
