using System.Collections;

using Unique.Utilities;
using Unique.CoreBase.ActionBase;

namespace Unique.CAIRS.Common.Actions
{
    /// <summary>
    /// Manages the actions used by the GeneralTask class
    /// </summary>
    public class GeneralTask : IActionClass, IActionBasic
    {
        #region Properties

        /// <summary>Class name.</summary>
        public const string ClassName = "GeneralTask";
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

        /// <summary>Name of a sub action.</summary>
        public const string ListByOrder = List + ".ByOrder";
        /// <summary>Name of a sub action.</summary>
        public const string ListSingleTaskByOrder = List + ".SingleTaskByOrder";
        /// <summary>Name of a sub action.</summary>
        public const string ListNotes = List + ".Notes";
        /// <summary>Name of a sub action.</summary>
        public const string ListOpenNewWorkOrder = List + ".OpenNewWorkOrder";
        /// <summary>Name of a sub action.</summary>
        public const string SelectForWorkOrder = List + ".SelectForWorkOrder";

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

            // Registers the six standard actions, for example "GeneralTask.INSERT.BEGIN".
            AddBasic.AddBasicActionsToHashTable(hstActions, this, includeSubActions);

            // The five sub-actions below are added only when includeSubActions is true.
            if (includeSubActions)
            {
                AddSubActions(hstActions);
            }
            return hstActions;
        }

        /// <summary>
        /// All five sub-action names are built from List. For example, ListByOrder is
        /// "GeneralTask.LIST.ByOrder" and ListNotes is "GeneralTask.LIST.Notes". SelectForWorkOrder
        /// also sits under LIST, giving "GeneralTask.LIST.SelectForWorkOrder", not under SELECT.
        /// Hardware and LandRadio use the same suffix, but the class name prefix keeps the three
        /// names distinct.
        /// </summary>
        private void AddSubActions(Hashtable hstActions)
        {
            AddBasic.AddActionToHashTable(hstActions, ListByOrder, Execute.Facade, Execute.DAO, Execute.Model);
            AddBasic.AddActionToHashTable(hstActions, ListSingleTaskByOrder, Execute.Facade, Execute.DAO, Execute.Model);
            AddBasic.AddActionToHashTable(hstActions, ListNotes, Execute.Facade, Execute.DAO, Execute.Model);
            AddBasic.AddActionToHashTable(hstActions, ListOpenNewWorkOrder, Execute.Facade, Execute.DAO, Execute.Model);
            AddBasic.AddActionToHashTable(hstActions, SelectForWorkOrder, Execute.Facade, Execute.DAO, Execute.Model);
        }
        #endregion
    }
}
