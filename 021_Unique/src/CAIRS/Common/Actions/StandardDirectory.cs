/*
 * Publishes the StandardDirectory action keys: the full basic set plus five list variants. The
 * basic keys come through IActionBasic properties. GetAllActions adds them through AddBasic first,
 * then adds the list variants through GetSubActions when includeSubActions is true. Each call
 * builds a new Hashtable.
 */
using System.Collections;
using System.ServiceModel.Configuration;
using System.Web;

using Unique.CoreBase.ActionBase;
using Unique.Utilities;

namespace Unique.CAIRS.Common.Actions {
    /// <summary>
    /// Defines actions identifiers for object.
    /// </summary>
    public class StandardDirectory : IActionClass, IActionBasic {
        public const string ClassName = "StandardDirectory";
        public const string Insert = "StandardDirectory.INSERT";
        public const string InsertBegin = "StandardDirectory.INSERT.BEGIN";
        public const string Update = "StandardDirectory.UPDATE";
        public const string Delete = "StandardDirectory.DELETE";
        public const string List = "StandardDirectory.LIST";
        public const string Select = "StandardDirectory.SELECT";
        /// <summary>
        /// Each list variant keeps the LIST verb and adds its own suffix, so none of them equals
        /// the plain List key.
        /// </summary>
        public const string ListRelatedSet = "StandardDirectory.LIST.RelatedSet";
        public const string ListCiscoSet = "StandardDirectory.LIST.CiscoSet";
        public const string ListCiscoClassic = "StandardDirectory.LIST.CiscoClassic";
        public const string ListCaltetixSet = "StandardDirectory.LIST.CaltetixSet";
        public const string ListPhoneBook = "StandardDirectory.LIST.PhoneBook";
        public string DeleteKey {
            get { return Delete; }
        }

        public string InsertBeginKey {
            get { return InsertBegin; }
        }

        public string InsertKey {
            get { return Insert; }
        }

        public string ListKey {
            get { return List; }
        }

        public string SelectKey {
            get { return Select; }
        }

        public string UpdateKey {
            get { return Update; }
        }

        public string ActionGroupName {
            get {
                // GetType() is the runtime type, so a derived class would report its own name
                // here.
                return StringManip.FormatVariableNameForDisplay(GetType().Name);
            }
        }

        /// <summary>
        /// The table is new on each call, so callers never share entries through it.
        /// </summary>
        public Hashtable GetAllActions(bool includeSubActions) {
            Hashtable hstActions = new Hashtable();
            AddBasic.AddBasicActionsToHashTable(hstActions, this, includeSubActions);

            // Without braces, only the GetSubActions call depends on the flag; the return always
            // runs.
            if (includeSubActions)
                GetSubActions(hstActions);

            return hstActions;
        }

        /// <summary>
        /// Adds all five list variants with the same Execute.Facade, Execute.DAO and Execute.Model
        /// arguments. They go in the order they are declared, after the basic actions.
        /// </summary>
        private void GetSubActions(Hashtable hstActions) {
            AddBasic.AddActionToHashTable(hstActions, ListRelatedSet, Execute.Facade, Execute.DAO, Execute.Model);
            AddBasic.AddActionToHashTable(hstActions, ListCiscoSet, Execute.Facade, Execute.DAO, Execute.Model);
            AddBasic.AddActionToHashTable(hstActions, ListCiscoClassic, Execute.Facade, Execute.DAO, Execute.Model);
            AddBasic.AddActionToHashTable(hstActions, ListCaltetixSet, Execute.Facade, Execute.DAO, Execute.Model);
            AddBasic.AddActionToHashTable(hstActions, ListPhoneBook, Execute.Facade, Execute.DAO, Execute.Model);
        }
    }
}
