using System.Collections;

using Unique.Utilities;
using Unique.CoreBase.ActionBase;

namespace Unique.CAIRS.Common.Actions
{
    /// <summary>
    /// Manages the actions used by the DbUpdateUtility class
    /// </summary>
    public class DbUpdateUtility : IActionClass, IActionBasic
    {
        #region Properties

        /// <summary>Class name.</summary>
        public const string ClassName = "DbUpdateUtility";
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
        public const string CompareDatabaseWithSchemaMetadata = ClassName + ".CompareDatabaseWithSchemaMetadata";
        /// <summary>Name of a sub action.</summary>
        public const string RunDbChangeCommands = ClassName + ".RunDbChangeCommands";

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

            // Registers the six standard actions, for example "DbUpdateUtility.SELECT".
            AddBasic.AddBasicActionsToHashTable(hstActions, this, includeSubActions);

            // The two sub-actions are added only when includeSubActions is true.
            if (includeSubActions)
            {
                AddSubActions(hstActions);
            }
            return hstActions;
        }

        /// <summary>
        /// Both sub-action names are built from ClassName, not from List or Update. The results are
        /// "DbUpdateUtility.CompareDatabaseWithSchemaMetadata" and
        /// "DbUpdateUtility.RunDbChangeCommands", which do not sit under any standard action's
        /// name. Each one is tied to the Facade, DAO and Model layers.
        /// </summary>
        private void AddSubActions(Hashtable hstActions)
        {
            AddBasic.AddActionToHashTable(hstActions, CompareDatabaseWithSchemaMetadata, Execute.Facade, Execute.DAO, Execute.Model);
            AddBasic.AddActionToHashTable(hstActions, RunDbChangeCommands, Execute.Facade, Execute.DAO, Execute.Model);
        }
        #endregion
    }
}
