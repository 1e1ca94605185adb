using System.Collections;

using Unique.Utilities;
using Unique.CoreBase.ActionBase;

namespace Unique.CAIRS.Common.Actions
{
    /// <summary>
    /// Manages the actions used by the AliFileTransfer class
    /// </summary>
    public class AliFileTransfer : IActionClass, IActionBasic
    {
        #region Properties

        /// <summary>Class name.</summary>
        public const string ClassName = "AliFileTransfer";
        /// <summary>Name of the insert action.</summary>
        public const string Insert = ClassName + ".INSERT";
        /// <summary>Name of the insert begin action.</summary>
        public const string InsertBegin = ClassName + ".INSERT.BEGIN";
        /// <summary>Name of the update action.</summary>
        public const string Update = ClassName + ".UPDATE";
        /// <summary>Name of the delete action.</summary>
        public const string Delete = ClassName + ".DELETE";
        /// <summary>Name of the list action.</summary>
        public const string List = ClassName + ".LIST";
        /// <summary>Name of the select action.</summary>
        public const string Select = ClassName + ".SELECT";

        /// <summary>
        /// Name of the delete action.
        /// </summary>
        public string DeleteKey => Delete;

        /// <summary>
        /// Name of the insert begin action.
        /// </summary>
        public string InsertBeginKey => InsertBegin;

        /// <summary>
        /// Name of the insert action.
        /// </summary>
        public string InsertKey => Insert;

        /// <summary>
        /// Name of the list action.
        /// </summary>
        public string ListKey => List;

        /// <summary>
        /// Name of the select action.
        /// </summary>
        public string SelectKey => Select;

        /// <summary>
        /// Name of the update action.
        /// </summary>
        public string UpdateKey => Update;

        #endregion

        #region IActionBasic Members

        /// <summary>
        /// Manual activities with associated user actions.
        /// </summary>
        public string ActionGroupName => StringManip.FormatVariableNameForDisplay(GetType().Name);

        /// <summary>
        /// Returns a hashtable of all the possible actions for this class instance.
        /// </summary>
        /// <param name="includeSubActions">Will return the main actions, but also the subactions.</param>
        public Hashtable GetAllActions(bool includeSubActions)
        {
            // Each call returns a new table that the caller owns.
            Hashtable hstActions = new Hashtable();

            // Registers the six standard actions from the Key properties, for example
            // "AliFileTransfer.DELETE".
            AddBasic.AddBasicActionsToHashTable(hstActions, this, includeSubActions);

            // LoadLogs is added only when sub-actions are requested. Without the flag, the table
            // holds only what AddBasicActionsToHashTable added.
            if (includeSubActions) GetAllActions_SubActions(hstActions);

            return hstActions;
        }

        /// <summary>
        /// Registers LoadLogs against the Facade, DAO and Model layers. It is built from List
        /// rather than ClassName, so its name is "AliFileTransfer.LIST.LOADLOGS" and sits under the
        /// list action's name.
        /// </summary>
        private void GetAllActions_SubActions(Hashtable hstActions)
        {
            AddBasic.AddActionToHashTable(hstActions, LoadLogs, Execute.Facade, Execute.DAO, Execute.Model);
        }

        #endregion

        #region Additional sub tables

        /// <summary>Name of the load logs action.</summary>
        public const string LoadLogs = List + ".LOADLOGS";

        #endregion
    }
}
