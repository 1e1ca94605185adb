/*
 * Defines the CellPhone action keys and registers them in GetAllActions: the standard keys through
 * AddBasic and, only when includeSubActions is true, six lookup and list keys with the Facade, DAO
 * and Model execute targets. Unlike the other action classes in this group, it returns a fixed
 * display group name and carries a readonly schema object from the CellPhoneList view namespace.
 */
using System.Collections;


using Unique.DTO.View.CellPhoneList;

namespace Unique.CAIRS.Common.Actions {
  public class CellPhone : Unique.CoreBase.ActionBase.IActionClass, Unique.CoreBase.ActionBase.IActionBasic {
    public const string ClassName = "CellPhone";
    public const string Insert = ClassName + ".INSERT";
    public const string InsertBegin = ClassName + ".INSERT.BEGIN";
    public const string Update = ClassName + ".UPDATE";
    public const string Delete = ClassName + ".DELETE";
    public const string List = ClassName + ".LIST";

    /// <summary>
    /// A SchemaName from the imported CellPhoneList view namespace, created once for each CellPhone
    /// object; it is not a string key and is not added to the action table.
    /// </summary>
    public readonly SchemaName DisplayList = new SchemaName();
    public const string GetCellPhoneListSP = ClassName + ".LIST.GetCellPhoneListSP";
    /// <summary>
    /// Although the name starts with Select, the text is "CellPhone.LIST.DisplayForWorkOrder",
    /// under the LIST segment.
    /// </summary>
    public const string SelectCellPhoneForWorkOrder = ClassName + ".LIST.DisplayForWorkOrder";
    public const string ListCellPhoneDetails = ClassName + ".LIST.CELLPHONEDETAILS";
    public const string Select = ClassName + ".SELECT";
    /// <summary>
    /// This one does sit under SELECT, giving "CellPhone.SELECT.ByNumber", and it is registered as
    /// a sub-action rather than as the standard select key.
    /// </summary>
    public const string SelectByNumber = ClassName + ".SELECT.ByNumber";
    public const string ListCellPhoneCustomerCodes = ClassName + ".LIST.CellPhoneCustomerCodes";
    /// <summary>
    /// Its text ends in "ListCellPhoneForWorkOrder", not in the constant's longer name.
    /// </summary>
    public const string ListCellPhoneForWorkOrderFromCellPhoneArea = ClassName + ".LIST.ListCellPhoneForWorkOrder";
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
        // Returns a literal instead of formatting GetType().Name, so renaming or subclassing this
        // class does not change the group name.
        return "Cell Phone";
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

    private void GetAllActions_SubActions(System.Collections.Hashtable hstActions) {
        AddBasic.AddActionToHashTable(hstActions, GetCellPhoneListSP, new Execute[] { Execute.Facade, Execute.DAO, Execute.Model });
        AddBasic.AddActionToHashTable(hstActions, SelectCellPhoneForWorkOrder, new Execute[] { Execute.Facade, Execute.DAO, Execute.Model });
        AddBasic.AddActionToHashTable(hstActions, ListCellPhoneDetails, new Execute[] { Execute.Facade, Execute.DAO, Execute.Model });
        AddBasic.AddActionToHashTable(hstActions, SelectByNumber, new Execute[] { Execute.Facade, Execute.DAO, Execute.Model });
        AddBasic.AddActionToHashTable(hstActions, ListCellPhoneCustomerCodes, new Execute[] { Execute.Facade, Execute.DAO, Execute.Model });
        AddBasic.AddActionToHashTable(hstActions, ListCellPhoneForWorkOrderFromCellPhoneArea, new Execute[] { Execute.Facade, Execute.DAO, Execute.Model });
    }

    #endregion
  }
}
