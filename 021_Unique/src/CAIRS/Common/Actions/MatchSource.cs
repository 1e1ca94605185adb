using System.Collections;
using Unique.CoreBase.ActionBase;
using Unique.Utilities;

namespace Unique.CAIRS.Common.Actions
{
    /// <summary>
    /// This action class provides a grouping of actions for match sources.
    /// </summary>
    public class MatchSource : IActionClass, IActionBasic
    {
        #region Constants

        /// <summary>
        /// The name of the class.
        /// </summary>
        public const string ClassName = "MatchSource";
        /// <summary>
        /// The insert action.
        /// </summary>
        public const string Insert = ClassName + ".INSERT";
        /// <summary>
        /// The insert begin action.
        /// </summary>
        public const string InsertBegin = ClassName + ".INSERT.BEGIN";
        /// <summary>
        /// The update action.
        /// </summary>
        public const string Update = ClassName + ".UPDATE";
        /// <summary>
        /// The delete action.
        /// </summary>
        public const string Delete = ClassName + ".DELETE";
        /// <summary>
        /// The list action.
        /// </summary>
        public const string List = ClassName + ".LIST";
        /// <summary>
        /// The select action.
        /// </summary>
        public const string Select = ClassName + ".SELECT";

        /// <summary>
        /// The key text is "MatchSource.LIST.LoadRawData". Stored permissions must match this
        /// string, not the member name.
        /// </summary>
        public const string LoadRawData = ClassName + ".LIST.LoadRawData";
        /// <summary>
        /// The key text is "MatchSource.INSERT.ImportJSON".
        /// </summary>
        public const string ImportJSON = ClassName + ".INSERT.ImportJSON";

        #endregion

        #region Public Accessor

        /// <summary>
        /// Gets the delete action.
        /// </summary>
        public string DeleteKey
        {
            get { return Delete; }
        }
        /// <summary>
        /// Gets the insert begin action.
        /// </summary>
        public string InsertBeginKey
        {
            get { return InsertBegin; }
        }
        /// <summary>
        /// Gets the insert action.
        /// </summary>
        public string InsertKey
        {
            get { return Insert; }
        }
        /// <summary>
        /// Gets the list action.
        /// </summary>
        public string ListKey
        {
            // Must stay non-empty, because ActionSecurityGroup.ActionKeysRequired throws when this
            // class is the primary class and its list key is empty.
            get { return List; }
        }
        /// <summary>
        /// Gets the select action.
        /// </summary>
        public string SelectKey
        {
            get { return Select; }
        }
        /// <summary>
        /// Gets the update action.
        /// </summary>
        public string UpdateKey
        {
            get { return Update; }
        }
        /// <summary>
        /// Gets the name of the sub action class.
        /// </summary>
        /// <value>The name of the sub action class.</value>
        public string ActionGroupName
        {
            // Taken from the runtime type name, so a subclass or renamed type changes the grouping
            // key while the action keys stay the same.
            get { return StringManip.FormatVariableNameForDisplay(GetType().Name); }
        }

        #endregion

        #region Virtual Functions

        /// <summary>
        /// Gets all the actions belonging to this sub action class.
        /// </summary>
        /// <param name="includeSubActions">if set to <c>true</c> [include sub actions].</param>
        public Hashtable GetAllActions(bool includeSubActions)
        {
            Hashtable hstActions = new Hashtable();

            //Add the basic actions
            AddBasic.AddBasicActionsToHashTable(hstActions, this, includeSubActions);

            // Sub actions are added only when includeSubActions is true.
            if (includeSubActions) {
                GetAllActions_SubActions(hstActions);
            }

            return hstActions;
        }

        private void GetAllActions_SubActions(Hashtable hstActions)
        {
            // Both keys go through AddActionStandard, and neither lists its execute layers
            // explicitly.
            AddBasic.AddActionStandard(hstActions, LoadRawData);
            AddBasic.AddActionStandard(hstActions, ImportJSON);

        }


        #endregion

        #region IActionClass

        #endregion
    }
}
