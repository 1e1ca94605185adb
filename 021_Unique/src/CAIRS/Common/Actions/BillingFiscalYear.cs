/*
 * Defines the six standard BillingFiscalYear action keys and exposes them through the Key
 * properties that AddBasic reads when GetAllActions builds a new Hashtable. There are no extra
 * sub-actions, so the includeSubActions branch calls an empty method, and the result depends only
 * on what AddBasic adds.
 */
using System.Collections;




namespace Unique.CAIRS.Common.Actions {
  public class BillingFiscalYear : Unique.CoreBase.ActionBase.IActionClass, Unique.CoreBase.ActionBase.IActionBasic {
    public const string ClassName = "BillingFiscalYear";
    public const string Insert = ClassName + ".INSERT";
    public const string InsertBegin = ClassName + ".INSERT.BEGIN";
    public const string Update = ClassName + ".UPDATE";
    public const string Delete = ClassName + ".DELETE";
    public const string List = ClassName + ".LIST";
    public const string Select = ClassName + ".SELECT";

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
        // Formats the simple name of the runtime type, which is "BillingFiscalYear" for this
        // class.
        return Unique.Utilities.StringManip.FormatVariableNameForDisplay(GetType().Name);
      }
    }

    public System.Collections.Hashtable GetAllActions(bool includeSubActions) {
      System.Collections.Hashtable actions = new System.Collections.Hashtable();
      AddBasic.AddBasicActionsToHashTable(actions, this, includeSubActions);

      if(includeSubActions) {
        GetAllActions_SubActions(actions);
      }

      return actions;
    }

    /// <summary>
    /// This method is empty, so setting includeSubActions to true adds nothing here; any
    /// fiscal-year sub-action keys would be registered in this method.
    /// </summary>
    private void GetAllActions_SubActions(System.Collections.Hashtable hstActions) {

    }

    #endregion
  }
}
