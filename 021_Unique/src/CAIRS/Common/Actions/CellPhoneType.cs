/*
 * Defines only the six standard CellPhoneType action keys and exposes them through the Key
 * properties that AddBasic reads when GetAllActions builds a new Hashtable. The includeSubActions
 * branch is empty, so the flag affects the result only through what AddBasic does with it.
 */
using System.Collections;




namespace Unique.CAIRS.Common.Actions {
  public class CellPhoneType : Unique.CoreBase.ActionBase.IActionClass, Unique.CoreBase.ActionBase.IActionBasic {
    public const string ClassName = "CellPhoneType";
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
        // Formats the simple name of the runtime type, "CellPhoneType" for this class.
        return Unique.Utilities.StringManip.FormatVariableNameForDisplay(GetType().Name);
      }
    }

    public System.Collections.Hashtable GetAllActions(bool includeSubActions) {
      System.Collections.Hashtable actions = new System.Collections.Hashtable();
      AddBasic.AddBasicActionsToHashTable(actions, this, includeSubActions);

      // There are no sub-actions for this class; any that are added belong inside this block.
      if(includeSubActions) {
      }

      return actions;
    }

    #endregion
  }
}
