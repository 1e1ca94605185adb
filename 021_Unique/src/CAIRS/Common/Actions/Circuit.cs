/*
 * Defines the Circuit action keys and gathers them into a Hashtable in GetAllActions. AddBasic
 * adds the six standard keys it reads through the Key properties. When includeSubActions is true,
 * GetAllActions_SubActions adds ten more list and select keys, each with the Facade, DAO and Model
 * execute targets. Every key is ClassName plus a dotted suffix, so all of them start with
 * "Circuit.".
 */
using System.Collections;




namespace Unique.CAIRS.Common.Actions {
  public class Circuit : Unique.CoreBase.ActionBase.IActionClass, Unique.CoreBase.ActionBase.IActionBasic {
    public const string ClassName = "Circuit";
    public const string Insert = ClassName + ".INSERT";
    public const string InsertBegin = ClassName + ".INSERT.BEGIN";
    public const string Update = ClassName + ".UPDATE";
    public const string Delete = ClassName + ".DELETE";
    public const string List = ClassName + ".LIST";
    public const string Select = ClassName + ".SELECT";

    /// <summary>
    /// The constant's name has a lower-case b, but its text is "Circuit.LIST.BySite".
    /// </summary>
    public const string ListbySite = ClassName + ".LIST.BySite";
    public const string GetCircuitListSP = ClassName + ".LIST.GetCircuitListSP";
    /// <summary>
    /// SelectByName sits under the SELECT segment, "Circuit.SELECT.ByName", while
    /// SelectForWorkOrder below sits under LIST.
    /// </summary>
    public const string SelectByName = ClassName + ".SELECT.ByName";
    public const string ListDetail = ClassName + ".LIST.Detail";
    public const string ListByActiveAccount = ClassName + ".LIST.ByActiveAccount";
    public const string ListByLocation = ClassName + ".LIST.ByLocation";
    public const string ListDetailForWorkOrder = ClassName + ".LIST.ListDetailForWorkOrder";
    public const string ListConnectivity = ClassName + ".LIST.Connectivity";
    public const string GetConnectivityBySegmentGUID = ClassName + ".LIST.GetConnectivityBySegmentGUID";
    /// <summary>
    /// The text is "Circuit.LIST.SelectForWorkOrder", so a check for the SELECT segment will not
    /// match it.
    /// </summary>
    public const string SelectForWorkOrder = ClassName + ".LIST.SelectForWorkOrder";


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
    /// Returns a new Hashtable on each call; the standard keys go in first, and the sub-actions
    /// only when the flag is true.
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
    /// Registers all ten extra keys; the order here differs from the order of declaration, but a
    /// Hashtable keeps no order, so this does not affect the result.
    /// </summary>
    private void GetAllActions_SubActions(System.Collections.Hashtable hstActions) {                                                                    
      AddBasic.AddActionToHashTable(hstActions, GetCircuitListSP, new Execute[] { Execute.Facade, Execute.DAO, Execute.Model });
      AddBasic.AddActionToHashTable(hstActions, ListbySite, new Execute[] { Execute.Facade, Execute.DAO, Execute.Model });
      AddBasic.AddActionToHashTable(hstActions, SelectByName, new Execute[] { Execute.Facade, Execute.DAO, Execute.Model });
      AddBasic.AddActionToHashTable(hstActions, ListDetail, new Execute[] { Execute.Facade, Execute.DAO, Execute.Model });
      AddBasic.AddActionToHashTable(hstActions, ListByActiveAccount, new Execute[] { Execute.Facade, Execute.DAO, Execute.Model });
      AddBasic.AddActionToHashTable(hstActions, ListByLocation, new Execute[] { Execute.Facade, Execute.DAO, Execute.Model });
      AddBasic.AddActionToHashTable(hstActions, ListConnectivity, new Execute[] { Execute.Facade, Execute.DAO, Execute.Model });
      AddBasic.AddActionToHashTable(hstActions, GetConnectivityBySegmentGUID, new Execute[] { Execute.Facade, Execute.DAO, Execute.Model });
      AddBasic.AddActionToHashTable(hstActions, ListDetailForWorkOrder, new Execute[] { Execute.Facade, Execute.DAO, Execute.Model });
      AddBasic.AddActionToHashTable(hstActions, SelectForWorkOrder, new Execute[] { Execute.Facade, Execute.DAO, Execute.Model });
      
    }

    #endregion
  }
}
