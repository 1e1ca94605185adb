/*
 * Defines the action-key strings for authorization codes and builds the table of actions this
 * class offers. Each key is a constant made of the class name, an operation and an optional
 * sub-name. The six *Key properties return the base INSERT, INSERT.BEGIN, UPDATE, DELETE, LIST and
 * SELECT keys to callers that hold the IActionBasic shape. GetAllActions starts a new Hashtable
 * and lets AddBasic fill it from this instance. Only when sub-actions are requested does it add
 * the five extra keys, each registered with the same three Execute values.
 */
using System.Collections;
using System.Web;
using Unique.CoreBase.ActionBase;
using Unique.Utilities;

using Unique.Meta;

namespace Unique.CAIRS.Common.Actions
{
    public class AuthorizationCodes : IActionClass, IActionBasic
    {
        public const string ClassName = "AuthorizationCodes";

        public const string Insert = "AuthorizationCodes.INSERT";
        public const string InsertBegin = "AuthorizationCodes.INSERT.BEGIN";

        public const string Update = "AuthorizationCodes.UPDATE";

        public const string Delete = "AuthorizationCodes.DELETE";

        public const string List = "AuthorizationCodes.LIST";

        public const string Select = "AuthorizationCodes.SELECT";

        /// <summary>
        /// Built from ClassName at compile time, so this evaluates to
        /// "AuthorizationCodes.LIST.AuthToBillingAccount". Renaming ClassName changes every key
        /// derived from it, while the literal base keys above stay as written.
        /// </summary>
        public const string AuthToBillingAccount = AuthorizationCodes.ClassName + ".LIST.AuthToBillingAccount";
        public const string AuthToSubscriber = AuthorizationCodes.ClassName + ".LIST.AuthToSubscriber";
        public const string VerifySwitchGUID = AuthorizationCodes.ClassName + ".LIST.VerifySwitchGUID";

        #region Update
        /// <summary>
        /// Its key text sits under UPDATE, unlike the three LIST keys above.
        /// </summary>
        public const string SetSentToSwitch = AuthorizationCodes.ClassName + ".UPDATE.SetSentToSwitch";
        #endregion // Update

        #region List
        public const string ListDeleted = AuthorizationCodes.ClassName + ".LIST.Deleted";
        #endregion // List

        /// <summary>
        /// Each *Key property returns its matching constant. Callers that reach this class only
        /// through the interface therefore get the same strings as code that uses the constants
        /// directly.
        /// </summary>
        public string DeleteKey
        {
            get
            {
                return (AuthorizationCodes.Delete);
            }
        }

        public string InsertBeginKey
        {
            get
            {
                return (AuthorizationCodes.InsertBegin);
            }
        }

        public string InsertKey
        {
            get
            {
                return (AuthorizationCodes.Insert);
            }
        }

        public string ListKey
        {
            get
            {
                return (AuthorizationCodes.List);
            }
        }

        public string SelectKey
        {
            get
            {
                return (AuthorizationCodes.Select);
            }
        }

        public string UpdateKey
        {
            get
            {
                return (AuthorizationCodes.Update);
            }
        }



        public string ActionGroupName
        {
            get
            {
                // GetType() gives the runtime type, so the name passed for formatting is
                // "AuthorizationCodes" here, and a subclass's own name in a subclass.
                return (StringManip.FormatVariableNameForDisplay(this.GetType().Name));
            }
        }



        public Hashtable GetAllActions(bool includeSubActions)
        {
            // A new table is made on each call, so a caller that changes the result does not
            // affect later calls.
            Hashtable hstActions = new Hashtable();
            // The flag is passed on here too, so the helper's output may already depend on it
            // before the sub-action block below runs.
            AddBasic.AddBasicActionsToHashTable(hstActions, this, includeSubActions);

            if (includeSubActions == true)
            {
                // When includeSubActions is false, none of these five keys is in the result.
                AddBasic.AddActionToHashTable(hstActions, AuthorizationCodes.AuthToBillingAccount, Execute.Facade, Execute.DAO, Execute.Model);
                AddBasic.AddActionToHashTable(hstActions, AuthorizationCodes.AuthToSubscriber, Execute.Facade, Execute.DAO, Execute.Model);
                AddBasic.AddActionToHashTable(hstActions, AuthorizationCodes.VerifySwitchGUID, Execute.Facade, Execute.DAO, Execute.Model);
                AddBasic.AddActionToHashTable(hstActions, AuthorizationCodes.SetSentToSwitch, Execute.Facade, Execute.DAO, Execute.Model);

                #region List
                AddBasic.AddActionToHashTable(hstActions, AuthorizationCodes.ListDeleted, Execute.Facade, Execute.DAO, Execute.Model);
                #endregion // List
            }
            return hstActions;
        }
    }
}
