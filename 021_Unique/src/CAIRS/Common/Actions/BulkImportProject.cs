using System.Collections;
using Unique.CoreBase.ActionBase;
using Unique.Utilities;

namespace Unique.CAIRS.Common.Actions
{
    /// <summary>
    /// This action class provides a grouping of actions for bulk import projects.
    /// </summary>
    public class BulkImportProject : IActionClass, IActionBasic
    {
        #region Constants

        /// <summary>
        /// The name of the class.
        /// </summary>
        public const string ClassName = "BulkImportProject";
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
        /// The key text is "BulkImportProject.LIST.SelectForWorkOrder", so it sits under LIST
        /// although the member is named Select. Stored permissions must match this string exactly;
        /// renaming the constant is harmless, but changing the text is not.
        /// </summary>
        public const string SelectForWorkOrder = ClassName + ".LIST.SelectForWorkOrder";
        public const string ListForNewWorkOrder = ClassName + ".LIST.ListForNewWorkOrder";
        /// <summary>
        /// The key text is "BulkImportProject.UPDATE.PendingImportRecords".
        /// </summary>
        public const string UpdatePendingImportRecords = ClassName + ".UPDATE.PendingImportRecords";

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
            // Must stay non-empty. ActionSecurityGroup.ActionKeysRequired throws when this class
            // is the primary class and its list key is empty.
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
            // Taken from the runtime type name, not from ClassName. A subclass or renamed type
            // changes the grouping key in ActionSecurityGroup while the action keys stay the same.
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

            // Basic actions go in first. includeSubActions is passed along too, so the helper
            // decides on its own extras.
            AddBasic.AddBasicActionsToHashTable(hstActions, this, includeSubActions);

            if (includeSubActions) {
                GetSubActions(hstActions);
            }

            return hstActions;
        }

        private void GetSubActions(Hashtable hstActions)
        {
            // These two register with an explicit Facade, DAO and Model execute list rather than
            // through AddActionStandard.
            AddBasic.AddActionToHashTable(hstActions, SelectForWorkOrder, new Execute[] { Execute.Facade, Execute.DAO, Execute.Model });
            AddBasic.AddActionToHashTable(hstActions, ListForNewWorkOrder, new Execute[] { Execute.Facade, Execute.DAO, Execute.Model });
            // Only this sub action goes through AddActionStandard.
            AddBasic.AddActionStandard(hstActions, UpdatePendingImportRecords);

        }


        #endregion

        #region IActionClass

        #endregion
    }
}
