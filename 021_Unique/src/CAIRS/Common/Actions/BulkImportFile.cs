using System.Collections;
using Unique.CoreBase.ActionBase;
using Unique.Utilities;

namespace Unique.CAIRS.Common.Actions
{
    /// <summary>
    /// This action class provides a grouping of actions for bulk import files.
    /// </summary>
    public class BulkImportFile : IActionClass, IActionBasic
    {
        #region Constants

        /// <summary>
        /// The name of the class.
        /// </summary>
        public const string ClassName = "BulkImportFile";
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
            // This class has no insert action: both insert keys are empty strings and no INSERT
            // constant is declared.
            get { return string.Empty; }
        }
        /// <summary>
        /// Gets the insert action.
        /// </summary>
        public string InsertKey
        {
            // Kept empty to match InsertBeginKey.
            get { return string.Empty; }
        }
        /// <summary>
        /// Gets the list action.
        /// </summary>
        public string ListKey
        {
            // ActionSecurityGroup rejects only an empty list key, so this one must stay populated
            // even though the insert keys are empty.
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
            // The group key comes from the runtime type name, so renaming the type changes it,
            // while the action keys above stay fixed.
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

            AddBasic.AddBasicActionsToHashTable(hstActions, this, includeSubActions);

            // With no sub actions, includeSubActions only affects what the basic helper adds.
            if (includeSubActions) {
                GetSubActions(hstActions);
            }

            return hstActions;
        }

        /// <summary>
        /// Adds nothing; the hashtable is returned as the basic helper filled it.
        /// </summary>
        private void GetSubActions(Hashtable hstActions)
        {
        }


        #endregion

        #region IActionClass

        #endregion
    }
}
