using System.Collections;

using Unique.Utilities;
using Unique.CoreBase.ActionBase;

namespace Unique.CAIRS.Common.Actions
{
    /// <summary>
    /// Manages the actions used by the InstantMessenger class
    /// </summary>
    public class InstantMessenger : IActionClass, IActionBasic
    {
        #region Properties

        /// <summary>Class name.</summary>
        public const string ClassName = "InstantMessenger";

        /// <summary>Name of the list action.</summary>
        public const string List = ClassName + ".LIST";

        /// <summary>Name of the update action.</summary>
        public const string Update = ClassName + ".UPDATE";

        #endregion

        /// <summary>
        /// Manual activities with associated user actions.
        /// </summary>
        public string ActionGroupName => "Instant Messenger";

        /// <summary>
        /// Name of the insert action.
        /// </summary>
        public string InsertKey => null;

        /// <summary>
        /// Name of the insert begin action.
        /// </summary>
        public string InsertBeginKey => null;

        /// <summary>
        /// Name of the select action.
        /// </summary>
        public string SelectKey => null;

        /// <summary>
        /// Name of the delete action.
        /// </summary>
        public string DeleteKey => null;

        /// <summary>
        /// Name of the list action.
        /// </summary>
        public string ListKey => List;

        /// <summary>
        /// Name of the update action.
        /// </summary>
        public string UpdateKey => Update;

        #region Sub-Tables

        /// <summary>Name of the ListAllUsers sub action.</summary>
        public const string ListAllUsers = List + ".AllUsers";

        /// <summary>Name of the ListActiveUsers sub action.</summary>
        public const string ListActiveUsers = List + ".ActiveUsers";

        /// <summary>Name of the SendMessage sub action.</summary>
        public const string SendMessage = Update + ".SendMessage";

        /// <summary>Name of the SendGroupMessage sub action.</summary>
        public const string SendGroupMessage = Update + ".SendGroupMessage";

        /// <summary>Name of the SignIn sub action.</summary>
        public const string SignIn = Update + ".SignIn";

        /// <summary>Name of the SignOut sub action.</summary>
        public const string SignOut = Update + ".SignOut";

        /// <summary>
        /// Unlike the other sub-action names, this one is built from ClassName directly. The result
        /// is "InstantMessenger.LogOutUsers", which sits under neither LIST nor UPDATE.
        /// </summary>
        public const string LogOutUsers = ClassName + "." + "LogOutUsers";

        #endregion

        #region IActionBasic Members

        /// <summary>
        /// Returns a hashtable of all the possible actions for this class instance.
        /// </summary>
        /// <param name="includeSubActions">Will return the main actions, but also the subactions.</param>
        public Hashtable GetAllActions(bool includeSubActions)
        {
            // Each call returns a new table that the caller owns.
            var hstActions = new Hashtable();

            // AddBasicActionsToHashTable is not used here. Only List and Update are registered, so
            // the four null keys (insert, insert begin, select and delete) are never consulted.
            // Both actions are added whether or not sub-actions are requested.
            AddBasic.AddActionToHashTable(hstActions, List, Execute.Facade, Execute.DAO, Execute.Model);
            AddBasic.AddActionToHashTable(hstActions, Update, Execute.Facade, Execute.DAO, Execute.Model);

            // All seven sub-actions are added only when includeSubActions is true.
            if (includeSubActions)
            {
                GetAllActions_SubActions(hstActions);
            }
            return hstActions;
        }

        /// <summary>
        /// ListAllUsers and ListActiveUsers sit under List, for example
        /// "InstantMessenger.LIST.AllUsers". SendMessage, SendGroupMessage, SignIn and SignOut sit
        /// under Update, for example "InstantMessenger.UPDATE.SignIn". LogOutUsers sits directly
        /// under the class name. Each one is tied to the Facade, DAO and Model layers.
        /// </summary>
        private void GetAllActions_SubActions(Hashtable hstActions)
        {
            AddBasic.AddActionToHashTable(hstActions, ListAllUsers, Execute.Facade, Execute.DAO, Execute.Model);
            AddBasic.AddActionToHashTable(hstActions, ListActiveUsers, Execute.Facade, Execute.DAO, Execute.Model);
            AddBasic.AddActionToHashTable(hstActions, SendMessage, Execute.Facade, Execute.DAO, Execute.Model);
            AddBasic.AddActionToHashTable(hstActions, SendGroupMessage, Execute.Facade, Execute.DAO, Execute.Model);
            AddBasic.AddActionToHashTable(hstActions, SignIn, Execute.Facade, Execute.DAO, Execute.Model);
            AddBasic.AddActionToHashTable(hstActions, SignOut, Execute.Facade, Execute.DAO, Execute.Model);
            AddBasic.AddActionToHashTable(hstActions, LogOutUsers, Execute.Facade, Execute.DAO, Execute.Model);
        }

        #endregion
    }
}
